/*
 * Lists the kinds of rule as an enum, each marked for data-contract serialization and given a
 * Description text; Always is fixed at 0 and the rest count up by one.
 */
using System.ComponentModel;
using System.Runtime.Serialization;

namespace DragToPDM.Models
{
    public enum E_RuleType
    {
        [EnumMember] [Description("Always")] Always = 0,
        [EnumMember] [Description("FileType")] FileType,
        [EnumMember] [Description("SWProp")] SwProperties,
        [EnumMember] [Description("OProp")] OProperties,
        [EnumMember] [Description("FileName")] FileName,
        [EnumMember] [Description("FilePath")] FilePath,
    }
}
