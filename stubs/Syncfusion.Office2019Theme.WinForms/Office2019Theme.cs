// Stand-in for the component vendor's Office 2019 theme (Syncfusion.WinForms.Themes): a plain one;
// the class only names the theme assembly that callers hand to the skin manager.
namespace Syncfusion.WinForms.Themes
{
    public class Office2019Theme
    {
        public const string ThemeName = "Office2019Colorful";
    }
}
