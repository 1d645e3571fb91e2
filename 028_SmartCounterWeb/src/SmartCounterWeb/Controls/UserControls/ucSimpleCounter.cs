/*
 * Edits one counter through a BindingSource handed to SetupBindings, which ties the text boxes and
 * format combo to the current item's properties and the three radio buttons to its Type. The list
 * toolbar buttons are enabled only while the custom-list radio is checked: the constructor sets
 * this once and the CheckedChanged handler keeps it in step. Each toolbar handler works on the
 * bound item: separator edits SeparatorList through an input box, import fills the list box, and
 * edit opens a dialog on the same source. SetupBindings must run before any button is clicked,
 * since the handlers read bindingSource. Handlers log and show any exception instead of letting it
 * escape.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using NLog;
using SmartCounterWeb.Controls.Forms;
using static SmartCounterWeb.Shared;

namespace SmartCounterWeb.Controls.UserControls
{
    public partial class ucSimpleCounter : UserControl
    {
        private static readonly NLog.Logger Logger = NLog.LogManager.GetCurrentClassLogger();

        #region "Constructors and Destructors"

        public ucSimpleCounter() : base()
        {
            InitializeComponent();

                // The designer checks swfrb123 by default, so the list tools start disabled here.
                swftdbEdit.Enabled = swfrbCustom.Checked;
                swftdbImport.Enabled = swfrbCustom.Checked;
                swftdbSeparator.Enabled = swfrbCustom.Checked;

                // DropDown style lets the user type a format not in this list, and the Text
                // binding stores whatever is typed.
                this.swfcbFormat.DataSource = new string[] { "0#", "00#", "000#", "0000#" };
                this.swfcbFormat.DropDownStyle = ComboBoxStyle.DropDown;


        }

        #endregion

        #region "Method and function"

        /// <summary>
        /// Clearing each control's bindings first lets this run again with a new source, since
        /// adding a second binding for the same property throws.
        /// </summary>
        public void SetupBindings(ref BindingSource _bindingSource)
        {
            this.bindingSource = _bindingSource;

            this.swfcbFormat.DataBindings.Clear();
            this.swftbValue.DataBindings.Clear();
            this.swftbValueStart.DataBindings.Clear();
            this.swftbValueEnd.DataBindings.Clear();
            this.swftbStep.DataBindings.Clear();
            this.swftbNextValue.DataBindings.Clear();
            this.swfrb123.DataBindings.Clear();
            this.swfrbAbc.DataBindings.Clear();
            this.swfrbCustom.DataBindings.Clear();
            this.swftbList.DataBindings.Clear();

            //Add bindings
            this.swfcbFormat.DataBindings.Add(new Binding("Text", bindingSource, "Format", false, DataSourceUpdateMode.OnPropertyChanged));
            // OnPropertyChanged writes each edit to the item at once instead of waiting for
            // validation.
            this.swftbValue.DataBindings.Add(new Binding("Text", bindingSource, "Value", false, DataSourceUpdateMode.OnPropertyChanged));
            this.swftbValueStart.DataBindings.Add(new Binding("Text", bindingSource, "StartValue", false, DataSourceUpdateMode.OnPropertyChanged));
            this.swftbValueEnd.DataBindings.Add(new Binding("Text", bindingSource, "EndValue", false, DataSourceUpdateMode.OnPropertyChanged));
            this.swftbStep.DataBindings.Add(new Binding("Text", bindingSource, "StepValue", false, DataSourceUpdateMode.OnPropertyChanged));
            this.swftbList.DataBindings.Add(new Binding("Text", bindingSource, "CustomList", false, DataSourceUpdateMode.OnPropertyChanged));
            this.swftbNextValue.DataBindings.Add(new Binding("Text", bindingSource, "PreviewValue", false, DataSourceUpdateMode.OnPropertyChanged));

            // All three radios share the Type property, each paired with the enum value it stands
            // for.
            AddRadioCheckedBinding<SmartCounterType>(ref swfrb123, bindingSource, "Type", SmartCounterType.Number);
            AddRadioCheckedBinding<SmartCounterType>(ref swfrbAbc, bindingSource, "Type", SmartCounterType.Char);
            AddRadioCheckedBinding<SmartCounterType>(ref swfrbCustom, bindingSource, "Type", SmartCounterType.List);

            // The format combo is paired with Number and the list box with List.
            AddControlBindingEnabled<SmartCounterType>(swfcbFormat, bindingSource, "Type", SmartCounterType.Number);
            AddControlBindingEnabled<SmartCounterType>(swftbList, bindingSource, "Type", SmartCounterType.List);
        }

        #endregion

        #region "Events"

        private void swftdbSeparator_Click(object sender, EventArgs e)
        {
            try
            {
                // A null Current passes the cast but fails on the SeparatorList read below,
                // landing in the catch.
                SmartCounter _currentItem = (SmartCounter)this.bindingSource.Current;

                var _lightLibrary = BelsaZo.Legacy.ClLightLibrary.GetInstance();

                var message = _lightLibrary.InputBox(
                    _lightLibrary.Traduction("SmartCounter.SeparatorModify"), 
                    _lightLibrary.Traduction("SmartCounter.SeparatorModify"),
                    _currentItem.SeparatorList, this);

                // Blank or whitespace-only input leaves the existing separator unchanged.
                if (!string.IsNullOrWhiteSpace(message))
                {
                    _currentItem.SeparatorList = message;
                }
            }
            catch (Exception ex)
            {
                Logger.Error(ex);
                MessageBox.Show(this, ex.Message, "SmartCounterWeb", MessageBoxButtons.OK, MessageBoxIcon.Stop);
            }

        }

        private void swftdbImport_Click(object sender, EventArgs e)
        {
            try
            {
                var _result = ReadTextFile();
                if (!string.IsNullOrWhiteSpace(_result))
                {
                    // Setting Text on this bound box pushes the imported text into CustomList
                    // through the binding.
                    this.swftbList.Text = _result;
                }
            }
            catch (Exception ex)
            {
                Logger.Error(ex);
                MessageBox.Show(this, ex.Message, "SmartCounterWeb", MessageBoxButtons.OK, MessageBoxIcon.Stop);
            }

        }

        private void swftdbEdit_Click(object sender, EventArgs e)
        {
            try
            {
                frmEditCustomList _frmEditCustomList = new frmEditCustomList();
                // The dialog gets the same source, so its edits land on the same current item;
                // ShowDialog blocks until it closes.
                _frmEditCustomList.LoadData(ref bindingSource);
                _frmEditCustomList.ShowDialog(this);
            }
            catch (Exception ex)
            {
                Logger.Error(ex);
                MessageBox.Show(this, ex.Message, "SmartCounterWeb", MessageBoxButtons.OK, MessageBoxIcon.Stop);
            }
        }

        #endregion

        private void swfrbCustom_CheckedChanged(object sender, EventArgs e)
        {
            swftdbEdit.Enabled = swfrbCustom.Checked;
            swftdbImport.Enabled = swfrbCustom.Checked;
            swftdbSeparator.Enabled = swfrbCustom.Checked;
        }
    }
}
