using System;
using System.Collections.Generic;
using System.Windows.Forms;
using BelsaZo.Legacy;
using Newtonsoft.Json;
using SmartCounterWeb.Controls.UserControls;

namespace SmartCounterWeb.Controls.Forms
{
    /// <summary>
    /// Edits one part of an advanced counter with the simple counter editor. A new part is edited
    /// in place; an existing one on a copy that OK writes back, so Cancel leaves it untouched.
    /// </summary>
    public class frmSimpleCounter : Form
    {
        private readonly SmartCounter counter;
        private readonly SmartCounter edited;
        private BindingSource bindingSource = new BindingSource();
        private readonly ucSimpleCounter ucSimpleCounter = new ucSimpleCounter { Dock = DockStyle.Fill, Name = "ucSimpleCounter" };

        public SmartCounter ModifiedSmartCounter { get; private set; }

        /// <param name="showEndValue">False for the first number or letter part, which has no end value.</param>
        /// <param name="existingCounter">True when the part is already in the counter.</param>
        public frmSimpleCounter(SmartCounter smartCounter, bool showEndValue, bool existingCounter)
        {
            counter = smartCounter;
            edited = existingCounter ? JsonConvert.DeserializeObject<SmartCounter>(JsonConvert.SerializeObject(smartCounter)) : smartCounter;
            if (edited.Type != SmartCounterType.Char && edited.Type != SmartCounterType.List) edited.Type = SmartCounterType.Number;

            Name = "frmSimpleCounter";
            Text = "SmartCounter";
            StartPosition = FormStartPosition.CenterParent;
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MinimizeBox = MaximizeBox = false;
            ClientSize = new System.Drawing.Size(ucSimpleCounter.Width, ucSimpleCounter.Height + 40);

            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 36, FlowDirection = FlowDirection.RightToLeft };
            var cancel = new Button { Name = "Cancel_Button", Text = "Cancel", DialogResult = DialogResult.Cancel };
            var ok = new Button { Name = "OK_Button", Text = "OK" };
            ok.Click += OK_Button_Click;
            buttons.Controls.AddRange(new Control[] { cancel, ok });
            Controls.Add(ucSimpleCounter);
            Controls.Add(buttons);
            AcceptButton = ok;
            CancelButton = cancel;

            bindingSource.DataSource = new List<SmartCounter> { edited };
            ucSimpleCounter.SetupBindings(ref bindingSource);
            ucSimpleCounter.swfpHighter.Visible = showEndValue;
            ClLightLibrary.GetInstance().TraductionsForm(this, this);
        }

        private void OK_Button_Click(object sender, EventArgs e)
        {
            Validate();
            bindingSource.EndEdit();
            if (edited != counter) JsonConvert.PopulateObject(JsonConvert.SerializeObject(edited), counter);
            ModifiedSmartCounter = counter;
            DialogResult = DialogResult.OK;
            Close();
        }
    }
}
