using System;
using System.Windows.Forms;
using DragToPDM.Controls;
using DragToPDM.Models;
using EPDM.Interop.epdm;
using myPDMStandard2013;
using myPDMStandard2013.myPDMtools;

namespace DragToPDM.Windows
{
    /// <summary>
    /// The drop zone's settings: the options page of the rules on the vault named on the command
    /// line, saved into the vault's options.
    /// </summary>
    public class SettingsForm : Form
    {
        private readonly UcDragToPDMSetupPage setupPage = new UcDragToPDMSetupPage { Dock = DockStyle.Fill };
        public readonly Button Btn_Save = new Button { DialogResult = DialogResult.OK, AutoSize = true };
        public readonly Button Btn_Cancel = new Button { DialogResult = DialogResult.Cancel, AutoSize = true };
        private readonly EdmVault5 _oVault = new EdmVault5();
        private myPDMtools_SaveLoadOptions<TaskConfigData> _options;

        public SettingsForm()
        {
            Text = _SharedDragToPDM.PRODUCT_NAME;
            Width = 800;
            Height = 600;
            FlowLayoutPanel buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, AutoSize = true, FlowDirection = FlowDirection.RightToLeft };
            buttons.Controls.Add(Btn_Cancel);
            buttons.Controls.Add(Btn_Save);
            Controls.Add(setupPage);
            Controls.Add(buttons);
            AcceptButton = Btn_Save;
            CancelButton = Btn_Cancel;
            Btn_Save.Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction("SettingsForm.Btn_Save.Text", "", "", "", "", "");
            Btn_Cancel.Text = _SharedDragToPDM.Standard.mcmyCAD.Traduction("PropertiesSettings.Button_Cancel.Text", "", "", "", "", "");
            Load += SettingsForm_Load;
            Btn_Save.Click += (s, e) => setupPage.StoreData(ref _options, true);
        }

        private void SettingsForm_Load(object sender, EventArgs e)
        {
            ((IEdmVault7)_oVault).LoginAuto(Arguments.Get(Arguments.Args.View), Handle.ToInt32());
            _options = OptionsmPDMtools.LoadmyPDMtoolsOptions((IEdmVault5)_oVault, Convert.ToInt32(myPDMtools_Enumeration.myTools.DragToPDM));
            setupPage.LoadData((IEdmVault15)_oVault, _options);
        }
    }
}
