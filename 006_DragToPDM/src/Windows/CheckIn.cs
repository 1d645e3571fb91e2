/*
 * Shows a modal check-in options dialog built around a ucCheckinOptions control. The caller calls
 * LoadData with a stored options string and a language, shows the form, and reads DialogResult: Ok
 * sets OK and Cancel sets Cancel, and both close the form. StoreData then returns the options as
 * the control serializes them.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace DragToPDM.Windows
{
    public class CheckIn : Form
    {
        private System.ComponentModel.IContainer components;
        internal myPDMStandard2013.ucCheckinOptions UcCheckinOptions1;
        internal Button Button_Cancel;
        internal Button Button_Submit;

        public string StoreData() => UcCheckinOptions1.StoreData();


        public void LoadData(string options, int language)
        {
            UcCheckinOptions1.upOptionsLockTitle = true;
            UcCheckinOptions1.LoadData(language, options);
            // The default comment "DragToPDM" is applied only when no stored options were given,
            // and only after the control has loaded, so stored settings are never overwritten.
            if (!string.IsNullOrEmpty(options)) return;
            var settingCheckIn = new myPDMStandard2013.ucCheckinOptions.SettingCheckIn
                { CommentCheckIn = "DragToPDM" };
            UcCheckinOptions1.LoadCheckInOptions(settingCheckIn);
        }

        public CheckIn()
        {
            InitializeComponent();
        }

        private void CheckIn_Load(object sender, EventArgs e)
        {
        }

        private void Button_Submit_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.OK;
            Close();
        }

        private void Button_Cancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null) components.Dispose();
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(CheckIn));
            UcCheckinOptions1 = new myPDMStandard2013.ucCheckinOptions();
            Button_Cancel = new Button();
            Button_Submit = new Button();
            SuspendLayout();
            // 
            // UcCheckinOptions1
            // 
            UcCheckinOptions1.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            UcCheckinOptions1.Location = new Point(12, 10);
            UcCheckinOptions1.mcShowAnalyseRefs = false;
            UcCheckinOptions1.Name = "UcCheckinOptions1";
            UcCheckinOptions1.Size = new Size(687, 265);
            UcCheckinOptions1.TabIndex = 11;
            // 
            // Button_Cancel
            // 
            Button_Cancel.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            Button_Cancel.DialogResult = DialogResult.Cancel;
            Button_Cancel.Location = new Point(602, 280);
            Button_Cancel.Name = "Button_Cancel";
            Button_Cancel.Size = new Size(88, 26);
            Button_Cancel.TabIndex = 19;
            Button_Cancel.Text = "Cancel";
            Button_Cancel.UseVisualStyleBackColor = true;
            Button_Cancel.Click += Button_Cancel_Click;
            // 
            // Button_Submit
            // 
            Button_Submit.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            Button_Submit.Location = new Point(508, 280);
            Button_Submit.Name = "Button_Submit";
            Button_Submit.Size = new Size(88, 26);
            Button_Submit.TabIndex = 18;
            Button_Submit.Text = "Ok";
            Button_Submit.UseVisualStyleBackColor = true;
            Button_Submit.Click += Button_Submit_Click;
            // 
            // CheckIn
            // 
            AcceptButton = Button_Submit;
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            CancelButton = Button_Cancel;
            ClientSize = new Size(712, 313);
            Controls.Add(Button_Cancel);
            Controls.Add(Button_Submit);
            Controls.Add(UcCheckinOptions1);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            Icon = (Icon)(resources.GetObject("$this.Icon"));
            Name = "CheckIn";
            StartPosition = FormStartPosition.CenterParent;
            Text = "CheckIn";
            Load += CheckIn_Load;
            ResumeLayout(false);
        }
    }
}
