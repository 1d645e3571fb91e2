/*
 * Holds the comparison operators a rule can apply to a property value, one set for Office
 * properties and one for SolidWorks properties.
 */
using System.ComponentModel;
using System.Runtime.Serialization;

namespace DragToPDM.Models
{
    public class Conditions
    {
        #region Public Constructors

        public Conditions()
        {
        }

        #endregion Public Constructors

        #region Public Enums

        public enum E_OCondition
        {
            [EnumMember, Description("Equal")]
            Equal,

            [EnumMember, Description("Different")]
            Different,

            [EnumMember, Description("Contains")]
            Contains,

            [EnumMember, Description("Doesnotcontain")]
            Doesnotcontain
        }

        /// <summary>
        /// Extends the Office set with Exist and Doesnotexist; rules store members by name and read
        /// them back with Enum.TryParse, so renaming a member breaks stored rules.
        /// </summary>
        public enum E_SWCondition
        {
            //Conditions
            [EnumMember, Description("Equal")]
            Equal,

            [EnumMember, Description("Different")]
            Different,

            [EnumMember, Description("Contains")]
            Contains,

            [EnumMember, Description("Doesnotcontain")]
            Doesnotcontain,

            [EnumMember, Description("Exist")]
            Exist,

            [EnumMember, Description("Doesnotexist")]
            Doesnotexist,
        }

        #endregion Public Enums
    }
}
