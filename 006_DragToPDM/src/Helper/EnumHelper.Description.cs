using System;
using System.ComponentModel;
using System.Linq;

namespace DragToPDM.Helper
{
    public static partial class EnumHelper
    {
        /// <summary>The value's Description, translated; the value's name where it has none.</summary>
        public static string GetDescription(Enum value, myPDMStandard2013.Standard rdStandard)
        {
            DescriptionAttribute attribute = value.GetType().GetField(value.ToString())?
                .GetCustomAttributes(typeof(DescriptionAttribute), false).OfType<DescriptionAttribute>().FirstOrDefault();
            string description = attribute?.Description ?? value.ToString();
            return rdStandard.mcmyCAD.Traduction2(description, "", "", "", "", "", "");
        }
    }
}
