/*
 * Lets the user choose how a DTPRule gets its properties: custom properties, the first
 * configuration, or one named configuration. The constructor takes the rule and the Standard
 * object, builds the controls and translates the form. Load shows the rule's current choice and
 * name. Only OK writes the choice and the text back into the rule; Cancel just closes, and errors
 * in either step are logged rather than thrown.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using myPDMStandard2013;
using myPDMStandard2013.myPDMPanel;
using DragToPDM.Models;
using Configuration = DragToPDM.Models.Configuration;
using System.ComponentModel;

namespace DragToPDM.Windows
{
    public class PropertiesSettings : Form
    {
        /// <summary>
        /// The rule shown in the form; Button_OK_Click writes the chosen option and the text into
        /// it.
        /// </summary>
        private readonly DTPRule _rule;
        private readonly myPDMStandard2013.Standard _rdStandard;
        private IContainer components;
        private UserPanel UserPanel_Properties;
        private TableLayoutPanel tableLayoutPanel1;
        private Button Button_Cancel;
        private Button Button_OK;
        private Panel Panel_Configuration;
        private TextBox TextBox_SpecificConfiguration;
        private RadioButton RadioButton_Custom;
        private RadioButton RadioButton_SpecificConfiguration;
        private RadioButton RadioButton_FirstConfiguration;
        private TableLayoutPanel tableLayoutPanel2;

        public PropertiesSettings(DTPRule rule, myPDMStandard2013.Standard rdStandard)
        {
            InitializeComponent();
            _rule = rule;
            _rdStandard = rdStandard;
            // Runs after InitializeComponent, so the controls are built before the form is
            // translated.
            _rdStandard.mcmyCAD.TraductionsForm(this, this);
            // A null name becomes an empty string, so opening the form changes the rule even if
            // the user then cancels.
            if (string.IsNullOrEmpty(_rule.SWP_SpecificConfig))
                _rule.SWP_SpecificConfig = "";
        }

        private void PropertiesSettings_Load(object sender, EventArgs e)
        {
            try
            {
                // If SWP_SelectedConfig matches none of the three values, no radio button is
                // checked. Checking the specific one raises its CheckedChanged handler, which
                // enables the text box.
                if (_rule.SWP_SelectedConfig == Configuration.Selection.Custom)
                    RadioButton_Custom.Checked = true;
                if (_rule.SWP_SelectedConfig ==
                    Configuration.Selection.FirstConfiguration)
                    RadioButton_FirstConfiguration.Checked = true;
                if (_rule.SWP_SelectedConfig ==
                    Configuration.Selection.SpecificConfiguration)
                    RadioButton_SpecificConfiguration.Checked = true;
                // The binding only fills the text box; Button_OK_Click writes text edits into _rule.
                TextBox_SpecificConfiguration.DataBindings.Add(
                    new Binding("Text", _rule, "SWP_SpecificConfig", false, DataSourceUpdateMode.Never));
            }
            catch (Exception ex)
            {
                _rdStandard.myCAD_WriteInLog("Error on Loading: " + ex.Message,
                    false);
            }
        }

        private void Button_Cancel_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void Button_OK_Click(object sender, EventArgs e)
        {
            try
            {
                // If no radio button is checked, SWP_SelectedConfig keeps its old value. The text
                // box text is saved whichever option is chosen.
                if (RadioButton_Custom.Checked)
                    _rule.SWP_SelectedConfig = Configuration.Selection.Custom;
                if (RadioButton_FirstConfiguration.Checked)
                    _rule.SWP_SelectedConfig =
                        Configuration.Selection.FirstConfiguration;
                if (RadioButton_SpecificConfiguration.Checked)
                    _rule.SWP_SelectedConfig =
                        Configuration.Selection.SpecificConfiguration;
                _rule.SWP_SpecificConfig = TextBox_SpecificConfiguration.Text;
            }
            catch (Exception ex)
            {
                _rdStandard.myCAD_WriteInLog("Error on Saving: " + ex.Message,
                    false);
            }
            // The form closes even after a logged failure, and the button's DialogResult.OK still
            // goes back to a ShowDialog caller.
            Close();
        }

        /// <summary>
        /// The three radio buttons share tableLayoutPanel2, so only one can be checked. This runs
        /// on both check and uncheck, so the text box is enabled only while this option is
        /// selected.
        /// </summary>
        private void RadioButton_SpecificConfiguration_CheckedChanged(
            object sender, EventArgs e)
        {
            TextBox_SpecificConfiguration.Enabled =
                RadioButton_SpecificConfiguration.Checked;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
                components.Dispose();
            base.Dispose(disposing);
        }

        /// <summary>
        /// The name text box sits beside the specific-configuration radio button at column 1, row
        /// 2, and starts disabled. OK and Cancel are in the bottom row, under the properties panel,
        /// which spans all three columns.
        /// </summary>
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(PropertiesSettings));
            UserPanel_Properties = new UserPanel();
            Panel_Configuration = new Panel();
            tableLayoutPanel2 = new TableLayoutPanel();
            RadioButton_Custom = new RadioButton();
            TextBox_SpecificConfiguration = new TextBox();
            RadioButton_FirstConfiguration = new RadioButton();
            RadioButton_SpecificConfiguration = new RadioButton();
            tableLayoutPanel1 = new TableLayoutPanel();
            Button_Cancel = new Button();
            Button_OK = new Button();
            UserPanel_Properties.SuspendLayout();
            Panel_Configuration.SuspendLayout();
            tableLayoutPanel2.SuspendLayout();
            tableLayoutPanel1.SuspendLayout();
            SuspendLayout();
            // 
            // UserPanel_Properties
            // 
            UserPanel_Properties.AlwaysRefresh = false;
            UserPanel_Properties.BackColor = Color.FromArgb(252, 252, 252);
            UserPanel_Properties.BackColorTitle = Color.Empty;
            UserPanel_Properties.BackColorTitle1 = Color.FromArgb(230, 230, 230);
            UserPanel_Properties.BackColorTitle2 = Color.FromArgb(200, 200, 200);
            UserPanel_Properties.BorderColor = Color.FromArgb(150, 140, 130);
            UserPanel_Properties.BorderWidht = 1;
            UserPanel_Properties.ColorStyle = default(UserPanel.inColorStyle);
            tableLayoutPanel1.SetColumnSpan(UserPanel_Properties, 3);
            UserPanel_Properties.Controls.Add(Panel_Configuration);
            UserPanel_Properties.Dock = DockStyle.Fill;
            UserPanel_Properties.Expand = true;
            UserPanel_Properties.ExpandHight = 200;
            UserPanel_Properties.Location = new Point(10, 10);
            UserPanel_Properties.Margin = new Padding(10);
            UserPanel_Properties.Name = "UserPanel_Properties";
            UserPanel_Properties.PanelStyle = UserPanel.inBorderSyle.TopBottom;
            UserPanel_Properties.ShowHighlight = false;
            UserPanel_Properties.Size = new Size(456, 117);
            UserPanel_Properties.StepLine = 15;
            UserPanel_Properties.TabIndex = 0;
            UserPanel_Properties.Text = "Properties";
            UserPanel_Properties.Title = "Properties";
            UserPanel_Properties.TitleColor = Color.FromArgb(30, 30, 30);
            UserPanel_Properties.TitleFont = new Font("MS Reference Sans Serif", 11F);
            // 
            // Panel_Configuration
            // 
            Panel_Configuration.Anchor = ((AnchorStyles.Top | AnchorStyles.Bottom)
                        | AnchorStyles.Left)
                        | AnchorStyles.Right;
            Panel_Configuration.Controls.Add(tableLayoutPanel2);
            Panel_Configuration.Location = new Point(9, 28);
            Panel_Configuration.Name = "Panel_Configuration";
            Panel_Configuration.Size = new Size(438, 86);
            Panel_Configuration.TabIndex = 3;
            // 
            // tableLayoutPanel2
            // 
            tableLayoutPanel2.ColumnCount = 2;
            tableLayoutPanel2.ColumnStyles.Add(new ColumnStyle());
            tableLayoutPanel2.ColumnStyles.Add(new ColumnStyle());
            tableLayoutPanel2.Controls.Add(RadioButton_Custom, 0, 0);
            tableLayoutPanel2.Controls.Add(TextBox_SpecificConfiguration, 1, 2);
            tableLayoutPanel2.Controls.Add(RadioButton_FirstConfiguration, 0, 1);
            tableLayoutPanel2.Controls.Add(RadioButton_SpecificConfiguration, 0, 2);
            tableLayoutPanel2.Dock = DockStyle.Fill;
            tableLayoutPanel2.Location = new Point(0, 0);
            tableLayoutPanel2.Name = "tableLayoutPanel2";
            tableLayoutPanel2.RowCount = 4;
            tableLayoutPanel2.RowStyles.Add(new RowStyle(SizeType.Absolute, 26F));
            tableLayoutPanel2.RowStyles.Add(new RowStyle(SizeType.Absolute, 26F));
            tableLayoutPanel2.RowStyles.Add(new RowStyle(SizeType.Absolute, 26F));
            tableLayoutPanel2.RowStyles.Add(new RowStyle(SizeType.Percent, 100F));
            tableLayoutPanel2.Size = new Size(438, 86);
            tableLayoutPanel2.TabIndex = 4;
            // 
            // RadioButton_Custom
            // 
            RadioButton_Custom.Anchor = AnchorStyles.Left;
            RadioButton_Custom.AutoSize = true;
            RadioButton_Custom.Location = new Point(3, 4);
            RadioButton_Custom.Name = "RadioButton_Custom";
            RadioButton_Custom.Size = new Size(130, 17);
            RadioButton_Custom.TabIndex = 0;
            RadioButton_Custom.TabStop = true;
            RadioButton_Custom.Text = "Get Custom Properties";
            RadioButton_Custom.UseVisualStyleBackColor = true;
            // 
            // TextBox_SpecificConfiguration
            // 
            TextBox_SpecificConfiguration.Dock = DockStyle.Fill;
            TextBox_SpecificConfiguration.Enabled = false;
            TextBox_SpecificConfiguration.Location = new Point(228, 55);
            TextBox_SpecificConfiguration.Name = "TextBox_SpecificConfiguration";
            TextBox_SpecificConfiguration.Size = new Size(207, 20);
            TextBox_SpecificConfiguration.TabIndex = 3;
            // 
            // RadioButton_FirstConfiguration
            // 
            RadioButton_FirstConfiguration.Anchor = AnchorStyles.Left;
            RadioButton_FirstConfiguration.AutoSize = true;
            RadioButton_FirstConfiguration.Location = new Point(3, 30);
            RadioButton_FirstConfiguration.Name = "RadioButton_FirstConfiguration";
            RadioButton_FirstConfiguration.Size = new Size(219, 17);
            RadioButton_FirstConfiguration.TabIndex = 1;
            RadioButton_FirstConfiguration.TabStop = true;
            RadioButton_FirstConfiguration.Text = "Get First Configuration Specific properties";
            RadioButton_FirstConfiguration.UseVisualStyleBackColor = true;
            // 
            // RadioButton_SpecificConfiguration
            // 
            RadioButton_SpecificConfiguration.Anchor = AnchorStyles.Left;
            RadioButton_SpecificConfiguration.AutoSize = true;
            RadioButton_SpecificConfiguration.Location = new Point(3, 56);
            RadioButton_SpecificConfiguration.Name = "RadioButton_SpecificConfiguration";
            RadioButton_SpecificConfiguration.Size = new Size(197, 17);
            RadioButton_SpecificConfiguration.TabIndex = 2;
            RadioButton_SpecificConfiguration.TabStop = true;
            RadioButton_SpecificConfiguration.Text = "Get Configuration Specific properties";
            RadioButton_SpecificConfiguration.UseVisualStyleBackColor = true;
            RadioButton_SpecificConfiguration.CheckedChanged += RadioButton_SpecificConfiguration_CheckedChanged;
            // 
            // tableLayoutPanel1
            // 
            tableLayoutPanel1.ColumnCount = 3;
            tableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100F));
            tableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 94F));
            tableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 105F));
            tableLayoutPanel1.Controls.Add(UserPanel_Properties, 0, 0);
            tableLayoutPanel1.Controls.Add(Button_Cancel, 2, 1);
            tableLayoutPanel1.Controls.Add(Button_OK, 1, 1);
            tableLayoutPanel1.Dock = DockStyle.Fill;
            tableLayoutPanel1.Location = new Point(0, 0);
            tableLayoutPanel1.Name = "tableLayoutPanel1";
            tableLayoutPanel1.RowCount = 2;
            tableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Percent, 100F));
            tableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Absolute, 33F));
            tableLayoutPanel1.Size = new Size(476, 170);
            tableLayoutPanel1.TabIndex = 1;
            // 
            // Button_Cancel
            // 
            Button_Cancel.DialogResult = DialogResult.Cancel;
            Button_Cancel.Location = new Point(374, 140);
            Button_Cancel.Name = "Button_Cancel";
            Button_Cancel.Size = new Size(88, 26);
            Button_Cancel.TabIndex = 1;
            Button_Cancel.Text = "Cancel";
            Button_Cancel.UseVisualStyleBackColor = true;
            Button_Cancel.Click += Button_Cancel_Click;
            // 
            // Button_OK
            // 
            Button_OK.DialogResult = DialogResult.OK;
            Button_OK.Location = new Point(280, 140);
            Button_OK.Name = "Button_OK";
            Button_OK.Size = new Size(88, 26);
            Button_OK.TabIndex = 2;
            Button_OK.Text = "OK";
            Button_OK.UseVisualStyleBackColor = true;
            Button_OK.Click += Button_OK_Click;
            // 
            // PropertiesSettings
            // 
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(476, 170);
            Controls.Add(tableLayoutPanel1);
            Icon = (Icon)resources.GetObject("$this.Icon");
            MinimumSize = new Size(400, 200);
            Name = "PropertiesSettings";
            StartPosition = FormStartPosition.CenterParent;
            Text = "PropertiesSettings";
            Load += PropertiesSettings_Load;
            UserPanel_Properties.ResumeLayout(false);
            Panel_Configuration.ResumeLayout(false);
            tableLayoutPanel2.ResumeLayout(false);
            tableLayoutPanel2.PerformLayout();
            tableLayoutPanel1.ResumeLayout(false);
            ResumeLayout(false);
        }
    }
}
