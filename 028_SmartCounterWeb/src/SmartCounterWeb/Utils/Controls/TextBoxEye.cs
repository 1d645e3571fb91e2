using System.Windows.Forms;

namespace SmartCounterWeb.Utils.Controls
{
    /// <summary>A text box whose text is masked until its eye button shows it.</summary>
    public class TextBoxEye : TextBox
    {
        private readonly Button eye = new Button { Dock = DockStyle.Right, Width = 20, Text = "👁", FlatStyle = FlatStyle.Flat, TabStop = false, Cursor = Cursors.Default };
        private char maskChar = '*';
        private bool showPassword;

        public TextBoxEye()
        {
            eye.FlatAppearance.BorderSize = 0;
            eye.Click += (s, e) => ShowPassword = !ShowPassword;
            Controls.Add(eye);
            base.PasswordChar = maskChar;
        }

        public new char PasswordChar
        {
            get => maskChar;
            set { maskChar = value; base.PasswordChar = showPassword ? '\0' : value; }
        }

        /// <summary>False hides the eye button, so the text stays as ShowPassword leaves it.</summary>
        public bool ToggleEnabled
        {
            get => eye.Visible;
            set => eye.Visible = value;
        }

        public bool ShowPassword
        {
            get => showPassword;
            set { showPassword = value; base.PasswordChar = value ? '\0' : maskChar; }
        }
    }
}
