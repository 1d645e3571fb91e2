/*
 * Lists the configuration choices a rule can hold in SWP_SelectedConfig; stored rules keep the
 * member name and read it back by name, so renaming a member breaks parsing of saved rules.
 */
using System.ComponentModel;
using System.Runtime.Serialization;

namespace DragToPDM.Models
{
    public class Configuration
    {
        #region Public Constructors

        public Configuration()
        {
        }

        #endregion Public Constructors

        #region Public Enums

        public enum Selection
        {
            [EnumMember, Description("Custom")]
            Custom,

            [EnumMember, Description("FirstConfiguration")]
            FirstConfiguration,

            [EnumMember, Description("SpecificConfiguration")]
            SpecificConfiguration,
        }

        #endregion Public Enums
    }
}
