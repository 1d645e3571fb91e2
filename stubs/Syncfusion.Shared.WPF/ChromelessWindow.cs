// Stand-in for the component vendor's WPF window without chrome (Syncfusion.Windows.Shared): a
// standard WPF Window with no border or title bar, named in XAML through the vendor's namespace.
using System.Windows;
using System.Windows.Markup;

[assembly: XmlnsDefinition("http://schemas.syncfusion.com/wpf", "Syncfusion.Windows.Shared")]

namespace Syncfusion.Windows.Shared
{
    public partial class ChromelessWindow : Window
    {
        public ChromelessWindow()
        {
            WindowStyle = WindowStyle.None;
            ResizeMode = ResizeMode.NoResize;
        }
    }
}
