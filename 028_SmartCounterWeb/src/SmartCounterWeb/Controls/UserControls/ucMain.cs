/*
 * Hosts the smart counter editor: a combo box of counters with simple and advanced settings
 * panels, an auto-naming section and share-code controls, all bound to one BindingSource whose
 * current item is the selected counter. The Load handler must run first, since it creates the
 * timer, gives the binding source its item type and wires the bindings. LoadDatas then fills the
 * view model and points the binding source at its counter list. Add, rename and delete only change
 * that in-memory list, and ProcessUpdates later sends the pending sub-counter deletions, modified
 * counters and queued deletions through the controller.
 */
using LorveRo;
using NLog;
using BelsaZo.Legacy;
using SmartCounterWeb.Controls.Forms;
using SmartCounterWeb.Utils;
using SmartCounterWeb.Utils.Controls;
using SmartCounterWeb.ViewModel;
using Syncfusion.Licensing;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Forms;

namespace SmartCounterWeb.Controls.UserControls
{
    [ToolboxItem(true)]
    public partial class ucMain : UserControl
    {
        #region Members
        private static readonly Logger Logger = LogManager.GetCurrentClassLogger();
        /// <summary>
        /// Single source of the selected counter: the combo box, this control's inputs and both
        /// settings sub-controls bind to it, and it is passed by reference to the sub-controls so
        /// they attach to this same instance.
        /// </summary>
        private BindingSource bindingSource = new BindingSource();
        /// <summary>
        /// Holds the counter list, the list of counters queued for deletion and the controller used
        /// for every server call from this control.
        /// </summary>
        private readonly SmartCounterViewModel smartCounterVM = new SmartCounterViewModel();
        /// <summary>
        /// Created in the Load handler and started after each share message so the message clears
        /// after its interval; clicks that start it rely on Load having run.
        /// </summary>
        private Timer timer;
        #endregion

        #region Constructor
        public ucMain()
        {
            InitializeComponent();
        }
        #endregion

        #region Public Methods

        /// <summary>
        /// Translates the UI, fills the view model and binds its list, then hides the loading
        /// indicator and enables the counter panel. ForceLanguage overrides the library language
        /// only when given. The null check on the controller comes after translation, so a null
        /// controller still translates the UI, then the throw lands in the general catch and
        /// appears as a message box. On any failure the counter panel stays disabled but the
        /// settings button is enabled so the user can still reach it.
        /// </summary>
        public async Task LoadDatas(SmartCounterWebController smartCounterWebController, int? ForceLanguage = null, string selectedCounterId = "")
        {
            try
            {
                if (ForceLanguage != null)
                {
                    ClLightLibrary.GetInstance().LanguageOptions = ForceLanguage.Value;
                }

                ClLightLibrary.GetInstance().LoadXml("SmartCounterWeb.Resources.NLSSmartCounterWeb.xml");
                ClLightLibrary.GetInstance().TraductionsForm(this, this, swfttMain);
                Tag = "No translation";

                // Traduction du tooltip
                swfttMain.SetToolTip(swfbRefreshSharedCounter, ClLightLibrary.GetInstance().Traduction2("ucMain.swfttMain.swfbRefreshSharedCounter.Tooltip", "", "", "", "", "", ""));
                swfttMain.SetToolTip(swfbShareCounter, ClLightLibrary.GetInstance().Traduction2("ucMain.swfttMain.swfbShareCounter.ToolTip", "", "", "", "", "", ""));

                // Traduction du menu strip
                swftsmiAddCounter.Text = ClLightLibrary.GetInstance().Traduction2("ucMain.swftsmiAddCounter.Text", "", "", "", "", "", "");
                swftsmiAddSharedCounter.Text = ClLightLibrary.GetInstance().Traduction2("ucMain.swftsmiAddSharedCounter.Text", "", "", "", "", "", "");

                if (smartCounterWebController == null)
                {
                    throw new ArgumentNullException(nameof(smartCounterWebController), "Mandatory parameter missing.");
                }

                // The company label is a format string from the translation file, and the logged
                // company name fills its placeholder, or an empty string when there is no logged
                // company.
                upCounter.Text += " - " + string.Format(ClLightLibrary.GetInstance().Traduction2("SmartCounterWeb.CompanyLabel", "", "", "", "", "", ""), smartCounterWebController.LoggedCompany?.Name ?? "");

                await smartCounterVM.LoadDatas(smartCounterWebController);
                // Replaces the Load handler's type-only data source with the real list; the
                // bindings created in SetupBinding keep working because they point at the binding
                // source, not at the list.
                bindingSource.DataSource = smartCounterVM.SmartCounters;
                // From here on, adds and deletes in the list re-run the enable logic and move the
                // combo box selection.
                smartCounterVM.SmartCounters.ListChanged += SmartCounterList_ListChanged;

                ProcessCounterListChanged();

                // The match is on Name even though the parameter is called an id; when no counter
                // matches, the selection stays where binding put it.
                if (smartCounterVM.SmartCounters.Any(x => x.Name == selectedCounterId))
                {
                    swfcbCountersList.SelectedItem = smartCounterVM.SmartCounters.First(x => x.Name == selectedCounterId);
                }

                swfpbLoading.Visible = false;
                upCounter.Enabled = true;
            }
            catch (ApiException ex)
            {
                swfpbLoading.Visible = false;
                upCounter.Enabled = false;
                swfbSettingButton.Enabled = true;
                var exMsg = Shared.HandleApiException(ex);
                System.Windows.Forms.MessageBox.Show(this, exMsg, Shared.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            catch (Exception ex)
            {
                swfpbLoading.Visible = false;
                upCounter.Enabled = false;
                swfbSettingButton.Enabled = true;
                System.Windows.Forms.MessageBox.Show(this, ex.Message, Shared.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Keeps the simple and advanced radio buttons mutually exclusive and expands only the
        /// matching panel. Both handlers are detached while Checked is set from code, so setting
        /// the other button does not re-enter this pair. Switching a ListOfCounter counter to
        /// simple turns it into a Number counter, which keeps the Type binding consistent with the
        /// simple button.
        /// </summary>
        private void swfrbSimpleCounter_CheckedChanged(object sender, EventArgs e)
        {
            // Unchecking also raises CheckedChanged, and only the button becoming checked acts.
            if (!swfrbSimpleCounter.Checked)
            {
                return;
            }

            swfrbSimpleCounter.CheckedChanged -= swfrbSimpleCounter_CheckedChanged;
            swfrbAdvancedCounter.CheckedChanged -= swfrbAdvancedCounter_CheckedChanged;

            swfrbAdvancedCounter.Checked = false;
            upAdvancedCounter.Expand = false;

            swfrbSimpleCounter.Checked = true;
            upSimpleCounter.Expand = true;

            if (bindingSource?.Current is SmartCounter current && current.Type == SmartCounterType.ListOfCounter)
            {
                current.Type = SmartCounterType.Number;
            }

            swfrbSimpleCounter.CheckedChanged += swfrbSimpleCounter_CheckedChanged;
            swfrbAdvancedCounter.CheckedChanged += swfrbAdvancedCounter_CheckedChanged;

            // Both panels are localized again after their expand state changes.
            upSimpleCounter.AllControlLocalize();
            upAdvancedCounter.AllControlLocalize();
        }

        /// <summary>
        /// Mirror of the simple handler. It does not touch the counter's Type itself; that goes
        /// through the radio binding set up in SetupBinding.
        /// </summary>
        private void swfrbAdvancedCounter_CheckedChanged(object sender, EventArgs e)
        {
            if (!swfrbAdvancedCounter.Checked)
            {
                return;
            }

            swfrbSimpleCounter.CheckedChanged -= swfrbSimpleCounter_CheckedChanged;
            swfrbAdvancedCounter.CheckedChanged -= swfrbAdvancedCounter_CheckedChanged;

            swfrbSimpleCounter.Checked = false;
            upSimpleCounter.Expand = false;

            swfrbAdvancedCounter.Checked = true;
            upAdvancedCounter.Expand = true;

            swfrbSimpleCounter.CheckedChanged += swfrbSimpleCounter_CheckedChanged;
            swfrbAdvancedCounter.CheckedChanged += swfrbAdvancedCounter_CheckedChanged;

            upSimpleCounter.AllControlLocalize();
            upAdvancedCounter.AllControlLocalize();
        }

        protected override void OnVisibleChanged(EventArgs e)
        {
            base.OnVisibleChanged(e);
            // Writing Expand back to its own value makes each panel apply its stored expand state
            // again whenever the control becomes visible.
            if (Visible && !Disposing)
            {
                // Annulation du changement de taille du panel
                upSimpleCounter.Expand = upSimpleCounter.Expand;
                upAdvancedCounter.Expand = upAdvancedCounter.Expand;
            }
        }

        /// <summary>
        /// Removes old bindings before adding new ones so a control does not end up with a second
        /// binding on the same property. Every binding uses OnPropertyChanged, so edits reach the
        /// current counter at once rather than on validation.
        /// </summary>
        private void SetupBinding()
        {
            // Bindings CounterSettingControls
            this.ucSimpleCounter.SetupBindings(ref bindingSource);
            this.ucAdvancedCounter.SetupBindings(ref bindingSource);

            // Bindings dans le ManuelPanel
            upAutoCounter.DataBindings.Clear();
            rdtbEyesSharedCounter.DataBindings.Clear();

            // Bindings dans le ManuelPanel
            upAutoCounter._checkbox.DataBindings.Clear();
            swftbAutoCounter.DataBindings.Clear();
            swfrbAdvancedCounter.DataBindings.Clear();
            swfrbSimpleCounter.DataBindings.Clear();

            upAutoCounter._checkbox.DataBindings.Add(new Binding("Checked", bindingSource, "Auto", false, DataSourceUpdateMode.OnPropertyChanged));

            swftbAutoCounter.DataBindings.Add(new Binding("Text", bindingSource, "AutoName", false, DataSourceUpdateMode.OnPropertyChanged));

            rdtbEyesSharedCounter.DataBindings.Add(new Binding("Text", bindingSource, "ShareCode", false, DataSourceUpdateMode.OnPropertyChanged));

            // CounterShared drives both whether the share buttons and share-code box are enabled
            // and whether the share checkbox is checked.
            swfbRefreshSharedCounter.DataBindings.Add(new Binding("Enabled", bindingSource, "CounterShared", false, DataSourceUpdateMode.OnPropertyChanged));
            swfbShareCounter.DataBindings.Add(new Binding("Enabled", bindingSource, "CounterShared", false, DataSourceUpdateMode.OnPropertyChanged));
            rdtbEyesSharedCounter.DataBindings.Add(new Binding("Enabled", bindingSource, "CounterShared", false, DataSourceUpdateMode.OnPropertyChanged));
            swfckbShareCounter.DataBindings.Add(new Binding("Checked", bindingSource, "CounterShared", false, DataSourceUpdateMode.OnPropertyChanged));

            // Bindings RadioButton simple / avancé
            Shared.AddRadioCheckedBinding<SmartCounterType>(ref swfrbAdvancedCounter, bindingSource, "Type", SmartCounterType.ListOfCounter);
            Shared.AddRadioCheckedBindingsMulti<SmartCounterType>(ref swfrbSimpleCounter, bindingSource, "Type", new[] { SmartCounterType.Char, SmartCounterType.Number, SmartCounterType.List });
        }

        /// <summary>
        /// After the enable state is refreshed, an added item becomes the selection, for example a
        /// new counter at index 3 selects index 3. After a deletion the first counter is selected,
        /// but only when at least one remains.
        /// </summary>
        private void SmartCounterList_ListChanged(object sender, ListChangedEventArgs e)
        {
            ProcessCounterListChanged();
            switch (e.ListChangedType)
            {
                case ListChangedType.ItemAdded:
                    swfcbCountersList.SelectedIndex = e.NewIndex;
                    break;
                case ListChangedType.ItemDeleted:
                    if (smartCounterVM.SmartCounters.Count > 0)
                    {
                        swfcbCountersList.SelectedIndex = 0;
                    }
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// Delete and rename need at least one counter, and adding needs a controller. The counter
        /// and share panels are enabled only when the current counter belongs to the logged company
        /// or to one of its listed companies. With no current item, for example an empty list, the
        /// cast yields null, the pattern fails and the method returns, leaving both panels in their
        /// previous state.
        /// </summary>
        private void ProcessCounterListChanged()
        {
            swfbDeleteCounter.Enabled = smartCounterVM.SmartCounters.Count > 0;
            swfbRenameCounter.Enabled = smartCounterVM.SmartCounters.Count > 0;
            rdSbAddCounter.Enabled = smartCounterVM.Controller != null;
            if (smartCounterVM.Controller != null)
            {
                if (!(((SmartCounter)bindingSource?.Current) is SmartCounter counter))
                {
                    return;
                }

                swfpCounters.Enabled = smartCounterVM.SmartCounters.Count > 0 && IsCounterInSameCompanyOrGroup(counter);
                swftlpShareCounter.Enabled = smartCounterVM.SmartCounters.Count > 0 && IsCounterInSameCompanyOrGroup(counter);
            }
            else
            {
                swfpCounters.Enabled = false;
                swftlpShareCounter.Enabled = false;
            }
        }

        /// <summary>
        /// Check if counter is from same group or same company as the logged user company
        /// </summary>
        /// <param name="counter"></param>
        /// <returns></returns>
        private bool IsCounterInSameCompanyOrGroup(SmartCounter counter)
        {
            // A direct match on the company id is enough; otherwise the counter's company is
            // looked up in the logged company's list of companies.
            if (smartCounterVM.Controller?.LoggedCompany.Id == counter.Compagny.Id)
            {
                return true;
            }
            // Comparing with true turns the null from a missing controller into false.
            return smartCounterVM.Controller?.LoggedCompany.Companies.Any(x => x == counter.Compagny.Id) == true;
        }

        private void swfbBrowseAutoCounter_Click(object sender, EventArgs e)
        {
            // The dialog gets the current counter and the view model so it can work on that
            // counter directly.
            var smartAutoCounter = new frmShowAutoCounters((SmartCounter)bindingSource.Current, smartCounterVM);
            smartAutoCounter.ShowDialog(this);
        }

        /// <summary>
        /// Deletion is local: after a Yes confirmation the counter leaves the bound list and is
        /// queued in SmartCountersToDelete, and the server delete happens later in ProcessUpdates.
        /// Removing it raises ListChanged, which reselects the first remaining counter.
        /// </summary>
        private void swfbDeleteCounter_Click(object sender, EventArgs e)
        {
            try
            {
                if (!(bindingSource.Current is SmartCounter counterToDelete))
                {
                    return;
                }

                string delCounterMsg = string.Format(ClLightLibrary.GetInstance().Traduction("DeleteCounterWarningMessage", "", "", "", "", ""), counterToDelete.Name, Environment.NewLine);
                if (MessageBox.Show(this, delCounterMsg, Shared.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.Yes)
                {
                    bindingSource.Remove(counterToDelete);
                    smartCounterVM.SmartCounters.Remove(counterToDelete);
                    smartCounterVM.SmartCountersToDelete.Add(counterToDelete);
                }
            }
            catch (ApiException ex)
            {
                var exMsg = Shared.HandleApiException(ex);
                System.Windows.Forms.MessageBox.Show(this, exMsg, Shared.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show(this, ex.Message, Shared.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void rdSbAddCounter_Click(object sender, EventArgs e)
        {
            AddCounter();
        }

        private void SwftsmiAddCounter_Click(object sender, EventArgs e)
        {
            AddCounter();
        }

        /// <summary>
        /// Asks for a share code and quits on blank input. A code already present on a loaded
        /// counter is refused before any server call. Otherwise the controller resolves the code to
        /// a counter, and adding it to the list raises ListChanged, which selects the new entry.
        /// </summary>
        private async void SwftsmiAddSharedCounter_Click(object sender, EventArgs e)
        {
            try
            {
                var sharedCounterCode = ClLightLibrary.GetInstance().InputBox(ClLightLibrary.GetInstance().Traduction("SmartCounter.AddingCounter", "", "", "", "", ""), ClLightLibrary.GetInstance().Traduction("SmartCounter.SharedCounterToAdd", "", "", "", "", ""), "", this);
                if (string.IsNullOrWhiteSpace(sharedCounterCode))
                {
                    return;
                }

                if (smartCounterVM.SmartCounters.Any(x => x.ShareCode == sharedCounterCode))
                {
                    System.Windows.Forms.MessageBox.Show(this, ClLightLibrary.GetInstance().Traduction("ucMain.SharedCounterAlreadyAdded", "", "", "", "", ""), Shared.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return;
                }

                var counter = await smartCounterVM.Controller.UseShareCounter(sharedCounterCode);
                smartCounterVM.SmartCounters.Add(counter);
            }
            catch (ApiException ex)
            {
                var exMsg = Shared.HandleApiException(ex);
                System.Windows.Forms.MessageBox.Show(this, exMsg, Shared.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show(this, ex.Message, Shared.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// The entered name goes to the view model without a blank check here, unlike the
        /// shared-counter path, and shared by the toolbar button and the menu item.
        /// </summary>
        private void AddCounter()
        {
            try
            {
                var counterName = ClLightLibrary.GetInstance().InputBox(ClLightLibrary.GetInstance().Traduction("SmartCounter.AddingCounter", "", "", "", "", ""), ClLightLibrary.GetInstance().Traduction("SmartCounter.CounterToAdd", "", "", "", "", ""), "", this);
                smartCounterVM.AddCounter(counterName);
            }
            catch (ApiException ex)
            {
                var exMsg = Shared.HandleApiException(ex);
                System.Windows.Forms.MessageBox.Show(this, exMsg, Shared.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show(this, ex.Message, Shared.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Sends pending edits in a fixed order: sub-counters removed in the advanced control
        /// first, then every counter marked Modify, then counters queued by the delete button.
        /// Before each modified counter is updated, its Auto flag is copied to all its sub-counters
        /// so they match the parent. An exception stops the remaining steps and is shown in a
        /// message box.
        /// </summary>
        public async void ProcessUpdates()
        {
            try
            {
                foreach (var counter in ucAdvancedCounter.DeletedSubCounters)
                {
                    await smartCounterVM.Controller.DeleteSmartCounterWeb(counter);
                }

                var countersToUpdate = smartCounterVM.SmartCounters.Where(x => x.Modify);

                foreach (var counter in countersToUpdate)
                {
                    foreach (var subCounter in counter.SubCounters)
                    {
                        subCounter.Auto = counter.Auto;
                    }

                    smartCounterVM.UpdateCounter(counter);
                }

                foreach (var counter in smartCounterVM.SmartCountersToDelete)
                {
                    await smartCounterVM.Controller.DeleteSmartCounterWeb(counter);
                }
            }
            catch (ApiException ex)
            {
                var exMsg = Shared.HandleApiException(ex);
                System.Windows.Forms.MessageBox.Show(this, exMsg, Shared.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show(this, ex.Message, Shared.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Prompts with the current name as the default; blank input or an unchanged name leaves
        /// the counter as it is.
        /// </summary>
        private void swfbRenameCounter_Click(object sender, EventArgs e)
        {
            if (bindingSource.Current == null)
            {
                return;
            }

            SmartCounter counter = (SmartCounter)bindingSource.Current;
            var messages = ClLightLibrary.GetInstance();
            string text = ClLightLibrary.GetInstance().InputBox(messages.Traduction("msg015", "", "", "", "", ""), messages.Traduction("UcSmartCounter.swfbModifyName.ToolTip", "", "", "", "", ""), counter.Name, this);
            if (string.IsNullOrWhiteSpace(text) || text == counter.Name)
            {
                return;
            }

            // The new name is written straight onto the bound counter and reaches the server only
            // through the update pass.
            counter.Name = text;
        }
        /// <summary>
        /// Lets the user pick a property from the controller's Vault and adds it to the selected
        /// counter's AutoName. A second pick is joined with the "&lt;And&gt;" separator, so picking
        /// A and then B gives "A&lt;And&gt;B".
        /// </summary>
        private void swfbBrowseIDCounter_Click(object sender, EventArgs e)
        {
            using (frmProperty frm = new frmProperty(smartCounterVM.Controller.Vault))
            {
                frm.Version = Shared.Version;
                ClLightLibrary.GetInstance().TraductionsForm(frm, frm);

                if (frm.ShowDialog(this) == DialogResult.OK)
                {
                    var currentCounter = (SmartCounter)swfcbCountersList.SelectedItem;
                    if (string.IsNullOrWhiteSpace(currentCounter.AutoName))
                    {
                        currentCounter.AutoName = frm.Value;
                    }
                    else
                    {
                        currentCounter.AutoName += "<And>" + frm.Value;
                    }
                }
            }
        }

        /// <summary>
        /// Branches on the checkbox state as read in this handler: when it reads checked the
        /// controller's UnshareCounter is called, otherwise ShareCounter runs and the share code
        /// now shown in the bound text box is copied to the clipboard. Errors are shown in red in
        /// the message label rather than in a dialog.
        /// </summary>
        private async void swfckbShareCounter_Click(object sender, EventArgs e)
        {
            var currentCounter = (SmartCounter)bindingSource.Current;
            if (currentCounter == null)
            {
                return;
            }

            if (swfckbShareCounter.Checked)
            {
                try
                {
                    await smartCounterVM.Controller.UnshareCounter(currentCounter);
                }
                catch (Exception ex)
                {
                    swflSharedCounterMessage.ForeColor = Color.Red;
                    swflSharedCounterMessage.Text = ex.Message;
                }
            }
            else
            {
                try
                {
                    await smartCounterVM.Controller.ShareCounter(currentCounter);
                    System.Windows.Forms.Clipboard.SetText(rdtbEyesSharedCounter.Text);
                    swflSharedCounterMessage.ForeColor = Color.LimeGreen;
                    swflSharedCounterMessage.Text = ClLightLibrary.GetInstance().Traduction("ucMain.swflNewSharedCounterMessage", "", "", "", "", "");
                    timer.Start();
                }
                catch (Exception ex)
                {
                    swflSharedCounterMessage.ForeColor = Color.Red;
                    swflSharedCounterMessage.Text = ex.Message;
                }
            }
        }

        /// <summary>
        /// Copies the current share code and shows a green confirmation that the timer clears.
        /// </summary>
        private void swfbShareCounter_Click(object sender, EventArgs e)
        {
            System.Windows.Forms.Clipboard.SetText(rdtbEyesSharedCounter.Text);
            swflSharedCounterMessage.ForeColor = Color.LimeGreen;
            swflSharedCounterMessage.Text = ClLightLibrary.GetInstance().Traduction("ucMain.swflSharedCounterMessage", "", "", "", "", "");
            timer.Start();
        }

        /// <summary>
        /// After a Yes confirmation and only while the counter is shared, the share call is
        /// repeated, the resulting code is copied to the clipboard and a green message is shown.
        /// </summary>
        private async void swfbRefreshSharedCounter_Click(object sender, EventArgs e)
        {
            var currentCounter = (SmartCounter)bindingSource.Current;

            if (currentCounter == null)
            {
                return;
            }

            var msg = ClLightLibrary.GetInstance().Traduction("ucMain.swfbRefreshSharedCounter.RefreshWarning", "", "", "", "", "");
            if (MessageBox.Show(this, msg, Shared.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.No)
            {
                return;
            }

            if (swfckbShareCounter.Checked)
            {
                try
                {
                    await smartCounterVM.Controller.ShareCounter(currentCounter);
                    System.Windows.Forms.Clipboard.SetText(rdtbEyesSharedCounter.Text);
                    swflSharedCounterMessage.ForeColor = Color.LimeGreen;
                    swflSharedCounterMessage.Text = ClLightLibrary.GetInstance().Traduction("ucMain.swflNewSharedCounterMessage", "", "", "", "", "");
                    timer.Start();
                }
                catch (Exception ex)
                {
                    swflSharedCounterMessage.ForeColor = Color.Red;
                    swflSharedCounterMessage.Text = ex.Message;
                }
            }
        }

        /// <summary>
        /// In the designer the method returns at once, so runtime wiring, license registration and
        /// binding setup do not run there.
        /// </summary>
        private void ucMain_Load(object sender, EventArgs e)
        {
            if (DesignMode)
            {
                return;
            }

            // The auto section opens or closes with its checkbox, starting from the checkbox's
            // current value.
            upAutoCounter.Expand = upAutoCounter._checkbox.Checked;
            upAutoCounter._checkbox.CheckedChanged += AutoCheckBox_CheckedChanged;
            swftsmiAddCounter.Click += SwftsmiAddCounter_Click;
            swftsmiAddSharedCounter.Click += SwftsmiAddSharedCounter_Click;

            var key = "YOUR_SYNCFUSION_LICENSE_KEY";
            SyncfusionLicenseProvider.RegisterLicense(key);
            this.ucSimpleCounter.swfpHighter.Visible = false;

            this.ucSimpleCounter.swfrb123.CheckedChanged += Swfrb123_CheckedChanged;
            this.ucSimpleCounter.swfrbAbc.CheckedChanged += SwfrbAbc_CheckedChanged;
            this.ucSimpleCounter.swfrbCustom.CheckedChanged += SwfrbCustom_CheckedChanged;

            upSimpleCounter.AllControlLocalize();

            // Centres the loading indicator; for example a 800 by 600 control with a 100 by 100
            // indicator places it at (350, 250).
            swfpbLoading.Location = new Point((Width / 2) - (swfpbLoading.Width / 2), (Height / 2) - (swfpbLoading.Height / 2));
            swfpbLoading.Visible = true;
            // Stays disabled until LoadDatas succeeds.
            upCounter.Enabled = false;

            // Giving the binding source the item type before any data exists lets the combo box
            // and SetupBinding resolve property names such as NameWithCompagny, Auto and
            // CounterShared.
            bindingSource.DataSource = typeof(SmartCounter);
            // Selecting a different counter re-runs the enable logic, so the panels follow the
            // company of each selected counter.
            bindingSource.CurrentItemChanged += BindingSource_CurrentItemChanged;

            swfcbCountersList.DataSource = bindingSource;
            swfcbCountersList.DisplayMember = "NameWithCompagny";
            swfcbCountersList.ValueMember = "ID";
            upAdvancedCounter.Expand = false;

            SetupBinding();

            upSimpleCounter.AllControlLocalize();
            upAdvancedCounter.AllControlLocalize();

            ProcessCounterListChanged();

            swflSharedCounterMessage.Text = "";
            // Each Tick clears the message and stops the timer, so a message stays for one 5000 ms
            // interval, about five seconds, after the last Start.
            timer = new Timer
            {
                Interval = 5000
            };
            timer.Tick += new EventHandler((object o, EventArgs args) =>
            {
                swflSharedCounterMessage.Text = "";
                timer.Stop();
            });
        }

        private void SwfrbCustom_CheckedChanged(object sender, EventArgs e)
        {

        }

        private void SwfrbAbc_CheckedChanged(object sender, EventArgs e)
        {

        }

        private void Swfrb123_CheckedChanged(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Covers both combo box selection changes and property edits on the current counter.
        /// </summary>
        private void BindingSource_CurrentItemChanged(object sender, EventArgs e)
        {
            ProcessCounterListChanged();
        }

        private void AutoCheckBox_CheckedChanged(object sender, EventArgs e)
        {
            upAutoCounter.Expand = upAutoCounter._checkbox.Checked;
        }

        private void swfckbShareCounter_CheckedChanged(object sender, EventArgs e)
        {
        }
        #endregion
    }
}
