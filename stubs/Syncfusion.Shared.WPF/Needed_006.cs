// Stand-in for the component vendor's WPF window without chrome: the border width by which the
// user resizes it, which the drop zone (006) sets.
using System.Windows;

namespace Syncfusion.Windows.Shared
{
    public partial class ChromelessWindow
    {
        public static readonly DependencyProperty ResizeBorderThicknessProperty =
            DependencyProperty.Register(nameof(ResizeBorderThickness), typeof(Thickness), typeof(ChromelessWindow), new PropertyMetadata(new Thickness(0)));

        public Thickness ResizeBorderThickness
        {
            get => (Thickness)GetValue(ResizeBorderThicknessProperty);
            set => SetValue(ResizeBorderThicknessProperty, value);
        }
    }
}
