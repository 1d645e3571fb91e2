// Stand-in for the component vendor's shared WinForms types (Syncfusion.Windows.Forms): the message
// box shows the standard WinForms MessageBox, and the skin manager records the theme assemblies it
// is given (the standard controls draw themselves).
using System.Collections.Generic;
using System.Reflection;
using System.Windows.Forms;

namespace Syncfusion.Windows.Forms
{
    public enum Office2016Theme { Colorful, White, Black, DarkGray }

    public static class SkinManager
    {
        internal static readonly List<Assembly> Loaded = new List<Assembly>();
        public static void LoadAssembly(Assembly assembly) { if (!Loaded.Contains(assembly)) Loaded.Add(assembly); }
    }

    public static class MessageBoxAdv
    {
        public enum Style { Default, Metro, Office2016, Office2013 }

        public static Style MessageBoxStyle { get; set; }
        public static bool CanResize { get; set; }
        public static Office2016Theme Office2016Theme { get; set; }

        public static DialogResult Show(string text, string caption) => MessageBox.Show(text, caption);
        public static DialogResult Show(IWin32Window owner, string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon) => MessageBox.Show(owner, text, caption, buttons, icon);

        /// <summary>A message with its own button texts and a details text, shown below the message.</summary>
        public static DialogResult Show(IWin32Window owner, string text, string caption, string[] buttonTexts, MessageBoxIcon icon, string details)
        {
            string body = string.IsNullOrEmpty(details) ? text : text + "\n\n" + details;
            return MessageBox.Show(owner, body, caption, buttonTexts != null && buttonTexts.Length > 1 ? MessageBoxButtons.OKCancel : MessageBoxButtons.OK, icon);
        }
    }
}
