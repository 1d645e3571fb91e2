/*
 * Lets the user edit the CustomList text of the SmartCounter currently selected in a
 * BindingSource. LoadData reads the counter and shows its list in a multiline text box, where the
 * text can be typed or replaced by the content of an imported file. Only the OK button writes the
 * text back to the counter; Cancel closes without touching it.
 */
using System;
using System.Windows.Forms;

using NLog;

using BelsaZo;

namespace SmartCounterWeb.Controls.Forms
{
    public partial class frmEditCustomList : Form
    {
        private static readonly Logger Logger = LogManager.GetCurrentClassLogger();
        private SmartCounter smartCounter;
        private BelsaZo.Legacy.ClLightLibrary clLightLibrary;


        public frmEditCustomList()
        {
            InitializeComponent();
            this.clLightLibrary = new BelsaZo.Legacy.ClLightLibrary();
        }

        /// <summary>
        /// Must be called before the form is shown, because OK_Button_Click writes through the
        /// counter kept here; a null Current item is logged and then throws.
        /// </summary>
        public void LoadData(ref BindingSource bindingSource)
        {
            this.smartCounter = (SmartCounter)bindingSource.Current;

            Logger.Trace("frmShowAutoCounters tracing construction object : {@SmartCounter} ", this.smartCounter);

            if (this.smartCounter == null)
            {
                throw new NullReferenceException("Impossible to load Edit Custom List in frmEditCustomList : SmartCounter null.");
            }

            this.swftbList.Text = this.smartCounter.CustomList;

        }

        private void OK_Button_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.OK;
            this.smartCounter.CustomList = this.swftbList.Text;
            this.Close();
        }

        private void Cancel_Button_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        private void swftdbSeparator_Click(object sender, EventArgs e)
        {
            var result = this.clLightLibrary.InputBox("test", "test", "", this);

        }

        private void swftdbImport_Click(object sender, EventArgs e)
        {
            try
            {
                var content = Shared.ReadTextFile();
                // Blank or whitespace-only content leaves the existing text in place, and any
                // exception from the read is logged and shown in a message box rather than
                // rethrown.
                if (!string.IsNullOrWhiteSpace(content))
                {
                    this.swftbList.Text = content;
                }
            }
            catch (Exception ex)
            {
                Logger.Error(ex);
                MessageBox.Show(this, ex.Message, "SmartCounterWeb", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }

        }

    }
}
