/*
 * Runs a window where the user picks vault files or folders, sees a data card for them, and writes
 * the card's variables back to that selection. On load it reads command-line arguments, logs into
 * the vault, loads options and language, creates a log, and routes the card control's progress
 * events to the progress bar. When shown, it builds a report with three groups, reads paths from
 * the file named by the SPathFileSelection argument, and fills the selector from the first group
 * or from all groups, depending on the DataCardSelection option. Apply saves variables and then
 * NextGroup loads the next group, or closes the form when none remain; on closing, the report can
 * be saved and opened.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using System.Windows.Forms.Integration;
using EPDM.Interop.epdm;
using telnoLia;
using myPDMStandard2013;
using myPDMStandard2013.myPDMPanel;
using myPDMStandard2013.myPDMReport;
using myPDMStandard2013.myPDMtools;
using PDMPropertiesCard.Controls;
using PDMPropertiesCard.Models;
using RD.Controls.RdWpfTitle;

namespace PDMPropertiesCard.Forms
{
    public class FrmMain : Form
    {
        /// <summary>
        /// Holds the paths read by GetPdmFiles as groups; NextGroup drops the front group and the
        /// form closes once Count reaches zero.
        /// </summary>
        private PdmFiles files = new PdmFiles();
        /// <summary>
        /// Created in frmMain_Load; translation, logging and form state all go through it, so
        /// nothing may use it before Load has run.
        /// </summary>
        private Standard _rdStandard;
        private myPDMtools_SaveLoadOptions<TaskConfigData> _rtOptions;
        /// <summary>
        /// Passed by ref to several calls, so any of them may replace the instance this field
        /// holds.
        /// </summary>
        private IEdmVault15 _oVault;
        private MyReportGroup SuccessGroup;
        private MyReportGroup IncorrectGroup;
        private MyReportGroup NoCardGroup;
        /// <summary>
        /// Stays null until FrmMain_Shown creates it, which is why FrmMain_FormClosing checks it
        /// first.
        /// </summary>
        private MyReport Report;

        private IContainer components;
        private ElementHost elementHost1;
        private UserControlTitle swftTitle;
        private SelectFilesAndFolders SelectFilesAndFolders;
        private UserPanel userPanel_Card;
        private PdmDataCard pdmDataCard1;
        private Button PDMPropertiesCard_Button_Apply;
        private Button PDMPropertiesCard_Button_Exit;
        internal ProgressBar ProgressBar_Files;
        internal Label Label_ProgressBar;
        private Label Label_ActualCard;
        private Label Label_NextCard;
        private Panel panel1;

        /// <summary>
        /// GetArgument matches these by name (ToString), case-insensitively, against arguments
        /// written as name:=value; the numeric values play no part.
        /// </summary>
        private enum Args
        {
            PathLog = 0,
            DayLog = 1,
            View = 2,
            SPathFileSelection = 3
        }

        public FrmMain()
        {
            InitializeComponent();
        }

        private void frmMain_Load(object sender, EventArgs e)
        {
            var mPath = GetArgument(Args.PathLog);
            var nView = GetArgument(Args.View);
            // Defaults to 5 days when DayLog is absent; a non-numeric value makes Convert.ToInt32
            // throw.
            var sNumberOfDay = GetArgument(Args.DayLog) != "" ? Convert.ToInt32(GetArgument(Args.DayLog)) : 5;

            var epdm = new ePDMConnecteur(Handle.ToInt32());
            _oVault = (IEdmVault15)epdm.GetVault;

            // The View argument is used as the vault name for automatic login.
            if (!_oVault.IsLoggedIn)
                _oVault.LoginAuto(GetArgument(Args.View), Handle.ToInt32());

            _rtOptions =
                OptionsmPDMtools.LoadmyPDMtoolsOptions((IEdmVault5)_oVault, Convert.ToInt32("2025"));
            _rdStandard = new Standard("VELNONOR2014", _rtOptions.Configuration.General_Language);

            SelectFilesAndFolders.ChangeLanguage(_rtOptions.Configuration.General_Language);

            _rdStandard.CreateLogFile("PDMPropertiesCard", mPath, sNumberOfDay);
            _rdStandard.myCAD_WriteInLog("Open application", false);

            swftTitle.mcLanguage = _rtOptions.Configuration.General_Language;
            swftTitle.mcVersion = "2025 SP1.1";
            swftTitle.mcTitle = "PDMPropertiesCard";

            SelectFilesAndFolders.sView = "";

            pdmDataCard1.Init(_rdStandard);
            pdmDataCard1.RequestLabelTextChange += ChangeProgressLabel;
            pdmDataCard1.RequestProgressBarMaxChange += ChangeProgressBarMax;
            pdmDataCard1.RequestProgressBarIncValueChange += ChangeProgressBarIncvalue;
            
            // GetArgument lowercases values, so the selector receives the view name in lower case.
            SelectFilesAndFolders.sView = nView;

            _rdStandard.myCAD_WriteInLog("Loaded all Settings", false);
            SendStats(_rdStandard);
            
            // Translations are applied only after every control is configured, so each control's
            // text is covered; labels tagged "No translation" appear meant to be skipped.
            _rdStandard.mcmyCAD.LoadXml("PDMPropertiesCard.Ressources.NLSPDMPropertiesCard.xml");
            _rdStandard.mcmyCAD.TraductionsForm(this, this, null);
            // Form state read here is written back by SaveFormState2 in FrmMain_FormClosing.
            _rdStandard.mcControl.GetFormState3(this, false, "", "", "", "", false);
        }

        /// <summary>
        /// The card control raises these progress events during saving; Invoke runs the update on
        /// the UI thread and blocks the caller until it finishes.
        /// </summary>
        private void ChangeProgressLabel(string newText)
        {
            Invoke((MethodInvoker)(() => Label_ProgressBar.Text = newText));
        }

        /// <summary>
        /// Resetting Value to 0 whenever a new Maximum arrives makes each run start from an empty
        /// bar.
        /// </summary>
        private void ChangeProgressBarMax(int max)
        {
            Invoke((MethodInvoker)(() =>
            {
                ProgressBar_Files.Maximum = max;
                ProgressBar_Files.Value = 0;
            }));
        }

        /// <summary>
        /// Callers must keep the running total at or below the Maximum set by ChangeProgressBarMax,
        /// because ProgressBar.Value throws above it; with Maximum 10, a Value of 9 plus 2 would
        /// throw.
        /// </summary>
        private void ChangeProgressBarIncvalue(int value)
        {
            Invoke((MethodInvoker)(() =>
            {
                ProgressBar_Files.Value += value;
            }));
        }

        /// <summary>
        /// Reads one path per line into files, clearing it first so repeated calls do not pile up;
        /// an empty path leaves files empty, and FrmMain_Shown then closes the form. Each entry
        /// files reports as failed is listed in one warning box and added to NoCardGroup.
        /// </summary>
        private void GetPdmFiles(string path)
        {
            files.Clear();

            if (string.IsNullOrEmpty(path))
                return;

            using (var reader = new System.IO.StreamReader(path))
            {
                string line;
                while ((line = reader.ReadLine()) != null)
                {
                    files.Add(line, ref _oVault);
                }
            }

            var failedStr = new StringBuilder();
            failedStr.AppendLine(_rdStandard.mcmyCAD.Traduction2("PDMPropertiesCard_FailedFiles"));
            failedStr.AppendLine();
            
            bool showwarning = false;

            foreach (PdmFile pdmFile in files.Failed)
            {
                showwarning = true;
                failedStr.AppendLine(pdmFile.FileName);
                NoCardGroup.AddItem(pdmFile.FileName, _rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_FailedTitle"),
                    _rdStandard.mcmyCAD.Traduction2("pdmdatacard_NoCardGroup"), 0);
            }

            if (showwarning)
            {
                MessageBox.Show(failedStr.ToString() ,_rdStandard.mcmyCAD.Traduction2("PDMPropertiesCard_Warning"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation);

            }
        }
        /// <summary>
        /// Only the first line decides: a directory selects the folder filter (fourth flag on,
        /// first three off), and anything else selects the file filter.
        /// </summary>
        private void SetFilter(string path)
        {
            if (string.IsNullOrEmpty(path))
                return;

            using (var reader = new System.IO.StreamReader(path))
            {
                string firstLine = reader.ReadLine();
                if (System.IO.Directory.Exists(firstLine))
                    SelectFilesAndFolders.ChangeFilter(false, false, false, true, true);
                else
                    SelectFilesAndFolders.ChangeFilter(true, true, true, false, true);

                reader.Close();
            }
        }
        /// <summary>
        /// Every entry overwrites the filter, so the last one wins; for [folder, file] the loop
        /// ends with the fourth flag off.
        /// </summary>
        private void SetFilter(List<PdmFile> path)
        {
            if (path == null)
                return;

                foreach (PdmFile pdmFile in path)
                {
                    if (System.IO.Directory.Exists(pdmFile.FileName))
                        SelectFilesAndFolders.ChangeFilter(true, true, true, true, true);
                    else
                        SelectFilesAndFolders.ChangeFilter(true, true, true, false, true);

                }
        }

        /// <summary>
        /// Failures are swallowed so that sending statistics can never stop startup.
        /// </summary>
        private void SendStats(Standard rdStandard)
        {
            try
            {
                rdStandard.mcmyCAD.SendStat((IEdmVault5)_oVault, "PDMPropertiesCard", "myPDMtools");
            }
            catch (Exception)
            {
                // ignored
            }
        }

        /// <summary>
        /// Replaces ":=" with '$' and splits on it; for "PathLog:=C:\Logs" the name "pathlog"
        /// matches Args.PathLog and "c:\logs" is returned. The first match wins, and an absent
        /// argument yields an empty string.
        /// </summary>
        private string GetArgument(Args argum)
        {
            foreach (string mArgument in Environment.GetCommandLineArgs())
            {
                if (mArgument.Contains(":=") && mArgument.ToLower().Replace(":=", "$").Split('$')[0] ==
                    argum.ToString().ToLower())
                {
                    return mArgument.ToLower().Replace(":=", "$").Split('$')[1];
                }
            }

            return string.Empty;
        }

        private void selectFilesAndFolders1_mcSelectedIndexChanged(object sender, System.EventArgs e)
        {
        }

        /// <summary>
        /// Builds the card from the first selected item only. In mode 0 it resolves the item and
        /// later calls GetView with the folder's local path; in mode 1 it looks up the view by the
        /// folder-card or file-card id from options. Errors go to the log, not to the user.
        /// </summary>
        private void GetCard()
        {
            IEdmFile11 swFile = null;
            IEdmFolder5 swFolder = null;

            try
            {
                List<InfoFile> allFiles = SelectFilesAndFolders.GetAllFiles();
                bool isFolder = false;
                InfoFile firstItem = allFiles.FirstOrDefault();
                // An empty selection in mode 0 moves straight on to the next group.
                if (firstItem == null)
                {
                    if (_rtOptions.Configuration.PDMPropertiesCard_DataCardSelection == 0)
                        NextGroup();

                    return;
                }

                // If the session has dropped, it logs in again using the vault name taken from the
                // item's path, then reloads options and rechecks the licence.
                if (!_oVault.IsLoggedIn)
                {
                    _oVault.LoginAuto(_oVault.GetVaultNameFromPath(firstItem.stFileName), Handle.ToInt32());
                    _rtOptions = OptionsmPDMtools.LoadmyPDMtoolsOptions((IEdmVault5)_oVault, Convert.ToInt32("2025"));
                    CheckLicense(_oVault);
                }

                if (_rtOptions.Configuration.PDMPropertiesCard_DataCardSelection == 0)
                {

                    if (firstItem.isFolder)
                        swFolder = _oVault.GetFolderFromPath(firstItem.stFileName);
                    else
                        swFile = (IEdmFile11)_oVault.GetFileFromPath(firstItem.stFileName, out swFolder);
                    Label_ActualCard.Visible = true;
                    Label_NextCard.Visible = true;
                }
                if (_rtOptions.Configuration.PDMPropertiesCard_DataCardSelection == 1)
                {
                    if (firstItem.isFolder)
                    {
                        swFolder = _oVault.GetFolderFromPath(firstItem.stFileName);
                        isFolder = true;
                    }
                    else
                    {
                        swFile = (IEdmFile11)_oVault.GetFileFromPath(firstItem.stFileName, out swFolder);
                        isFolder = false;
                    }

                    var viewnamebyid = pdmDataCard1.GetViewbyId(ref swFile, ref swFolder,
                        isFolder
                            ? _rtOptions.Configuration.PDMPropertiesCard_FolderCard
                            : _rtOptions.Configuration.PDMPropertiesCard_FileCard, ref _oVault);

                    if (viewnamebyid == null)
                    {
                        MessageBox.Show(_rdStandard.mcmyCAD.Traduction2("pdmdatacard_CardNotExist"));
                        Close();
                    }

                    Label_ActualCard.Visible = false;
                    Label_NextCard.Visible = false;
                }
                else if(swFolder != null)
                    pdmDataCard1.GetView(ref swFile, swFolder.LocalPath, ref _oVault);

                pdmDataCard1.RefreshCard();
                Refresh();
            }
            catch (Exception ex)
            {
                _rdStandard.myCAD_WriteInLog("Error on Getting Card: " + ex.Message, false);
            }
            finally
            {
                // Clears the local references to the vault file and folder before leaving.
                if (swFile != null) swFile = null;
                if (swFolder != null) swFolder = null;
            }
        }


        /// <summary>
        /// Redraws the card whenever the panel is resized, so it fits the new size.
        /// </summary>
        private void userPanel_Card_SizeChanged(object sender, EventArgs e)
        {
            pdmDataCard1.RefreshCard();
        }

        /// <summary>
        /// Input is locked while the variables are saved. Results are passed to SuccessGroup and
        /// IncorrectGroup, and then NextGroup loads the following group or closes the form.
        /// </summary>
        private void PDMPropertiesCard_Button_Apply_Click(object sender, EventArgs e)
        {
            ChangeForm(false);

            _rdStandard.myCAD_WriteInLog("Saving Variables", false);

            pdmDataCard1.SaveCardVariables(_oVault, SelectFilesAndFolders.GetAllFiles(),
                _rtOptions.Configuration.General_Language,
                _rtOptions.Configuration.PDMPropertiesCard_Overwrite,
                _rtOptions.Configuration.PDMPropertiesCard_Comment, Handle.ToInt32(), SuccessGroup, IncorrectGroup);

            NextGroup();

            ChangeForm(true);

        }

        /// <summary>
        /// True restores the editing state; false hides editing behind the progress bar and label
        /// while work runs.
        /// </summary>
        private void ChangeForm(bool Activate)
        {
            ProgressBar_Files.Visible = !Activate;
            Label_ProgressBar.Visible = !Activate;
            pdmDataCard1.Enabled = Activate;
            PDMPropertiesCard_Button_Apply.Enabled = Activate;
            PDMPropertiesCard_Button_Exit.Enabled = Activate;
        }

        private void CheckLicense(IEdmVault11 oVault)
        {
            bool bState = false;

            // If registration returns false, the user is told there is no licence and the form
            // closes.
            if (!_rdStandard.mcmyCAD.RegistrationsPDM("myPDMtools", "PDMPropertiesCard", "2025", oVault.Name,
                oVault, clmyCAD.enmShowRegistration.InLaunch, ref bState))
            {
                MessageBox.Show(_rdStandard.mcmyCAD.Traduction2("pdmdatacard_NoLicence"));
                Close();
            }
        }

        /// <summary>
        /// Exit does not close directly; it skips the current group, and the form closes only when
        /// no groups remain.
        /// </summary>
        private void PDMPropertiesCard_Button_Exit_Click(object sender, EventArgs e)
        {
            NextGroup();
        }

        /// <summary>
        /// In mode 1 every group is cleared, so the first call always ends in Close. Otherwise the
        /// next group is loaded into the selector and both card labels are updated. Exceptions are
        /// swallowed.
        /// </summary>
        private void NextGroup()
        {
            try
            {
                files.RemoveFirstGroup();
                if (_rtOptions.Configuration.PDMPropertiesCard_DataCardSelection == 1)
                {
                    files.Clear();
                }
                if (files.Count == 0)
                {
                    Close();
                    return;
                }

                pdmDataCard1.CloseWindow();
                SetFilter(files.GetFirstGroup());
                SelectFilesAndFolders.Clear();
                SelectFilesAndFolders.AddSelectionAsync(files.GetFirststringGroup(), false);
                Label_ActualCard.Text = files.GetActualCardName(ref _oVault);
                string strnextcard = files.GetNextCardName(ref _oVault);
                if (string.IsNullOrEmpty(strnextcard))
                    Label_NextCard.Text = "";
                else
                    Label_NextCard.Text =
                        _rdStandard.mcmyCAD.Traduction2("pdmdatacard_NextCard") + " " + strnextcard;

            }
            catch (Exception)
            {

            }
        }

        /// <summary>
        /// Each added file enables Apply and rebuilds the card from the new first item.
        /// </summary>
        private void SelectFilesAndFolders_mcFileAdded(object sender, EventArgs e)
        {

            if (SelectFilesAndFolders.GetAllFiles().Count != 0)
                PDMPropertiesCard_Button_Apply.Enabled = true;

            GetCard();

            Refresh();
        }

        /// <summary>
        /// Apply is disabled once the selection is empty, so saving against nothing is not
        /// possible.
        /// </summary>
        private void SelectFilesAndFolders_mcFileRemoved(object sender, EventArgs e)
        {
            if (SelectFilesAndFolders.GetAllFiles().Count == 0)
                PDMPropertiesCard_Button_Apply.Enabled = false;
        }

        /// <summary>
        /// Form state is always saved. A report exists only after Shown, and it is saved as XML
        /// only when the success or incorrect group has items; NoCardGroup entries alone do not
        /// trigger it. Answering Yes creates the report and opens the resulting path.
        /// </summary>
        private void FrmMain_FormClosing(object sender, FormClosingEventArgs e)
        {
            _rdStandard.mcControl.SaveFormState2(this, false, "", "", "", "");
            if (Report == null) return;

            if ((SuccessGroup.GetItems.Count > 0 || IncorrectGroup.GetItems.Count > 0))
            {
                Report.SaveXML();
                if (MessageBox.Show(_rdStandard.mcmyCAD.Traduction2("pdmdatacard_reporttitle") + Environment.NewLine +
                                    _rdStandard.mcmyCAD.Traduction2("pdmdatacard_reportmessage"),
                        "PDMProperties",
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) ==
                    DialogResult.Yes)
                {
                    string path = "";
                    string error = "";
                    string file = "";
                    Report.CreateReport(ref path, (System.Collections.ArrayList)null, ref error, new DateTime());
                    _rdStandard.mcStandard.ShellFile(path, ref file);
                }
            }
        }

        /// <summary>
        /// Remembers the last mcProgressFolders value, so the card window closes only when that
        /// flag actually changes.
        /// </summary>
        private bool valueFilterFolder;
        private void SelectFilesAndFolders_mcFilterChanged(object sender,
            SelectFilesAndFolders.EventArgs_FilterChange e)
        {
            if (valueFilterFolder != SelectFilesAndFolders.mcProgressFolders)
            {
                valueFilterFolder = SelectFilesAndFolders.mcProgressFolders;
                pdmDataCard1.CloseWindow();
            }
        }

        /// <summary>
        /// Runs after frmMain_Load, which it depends on for _rdStandard and _rtOptions. Mode 0
        /// loads only the first group and blocks adding; any other mode loads every group and
        /// allows adding and drag-and-drop.
        /// </summary>
        private void FrmMain_Shown(object sender, EventArgs e)
        {
            Report = new MyReport("VELNONOR2014", "PDMPropertiesCard", _rdStandard.oLogFile);
            SuccessGroup = Report.AddGroup(_rdStandard.mcmyCAD.Traduction2("pdmdatacard_SuccessGroup"));
            IncorrectGroup = Report.AddGroup(_rdStandard.mcmyCAD.Traduction2("pdmdatacard_IncorrectGroup"));
            NoCardGroup = Report.AddGroup(_rdStandard.mcmyCAD.Traduction2("pdmdatacard_NoCardGroup"));

            GetPdmFiles(GetArgument(Args.SPathFileSelection));
            if (_rtOptions.Configuration.PDMPropertiesCard_DataCardSelection == 0)
            {
                SetFilter(files.GetFirstGroup());
                SelectFilesAndFolders.AddSelectionAsync(files.GetFirststringGroup(), false);
                SelectFilesAndFolders.mcEnableAdding = false;
            }
            else
            {
                SetFilter(files);
                SelectFilesAndFolders.AddSelectionAsync(files.GetstringGroup(), false);
                SelectFilesAndFolders.mcEnableDragAndDrop = true;
                SelectFilesAndFolders.mcEnableAdding = true;
            }


            Label_ActualCard.Text = files.GetActualCardName(ref _oVault);

            // Seeds the comparison used by SelectFilesAndFolders_mcFilterChanged with the
            // selector's current flag.
            valueFilterFolder = SelectFilesAndFolders.mcProgressFolders;

            string nextcardname = files.GetNextCardName(ref _oVault);

            if (string.IsNullOrEmpty(nextcardname))
                Label_NextCard.Text = "";
            else
                Label_NextCard.Text =
                    _rdStandard.mcmyCAD.Traduction2("pdmdatacard_NextCard") +
                    " " + nextcardname;

            // Closes at once when the selection file gave no paths.
            if (files.Count == 0)
                Close();
        }

        /// <summary>
        /// Disposes the component container, then lets the base form release its controls.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the layout and wires every event handler. The selector's mcProgressBar shares
        /// ProgressBar_Files with the card's progress handlers.
        /// </summary>
        private void InitializeComponent()
        {
            var resources = new ComponentResourceManager(typeof(FrmMain));
            userPanel_Card = new UserPanel();
            Label_ActualCard = new Label();
            panel1 = new Panel();
            ProgressBar_Files = new ProgressBar();
            elementHost1 = new ElementHost();
            swftTitle = new UserControlTitle();
            PDMPropertiesCard_Button_Apply = new Button();
            PDMPropertiesCard_Button_Exit = new Button();
            Label_ProgressBar = new Label();
            Label_NextCard = new Label();
            pdmDataCard1 = new PdmDataCard();
            SelectFilesAndFolders = new SelectFilesAndFolders();
            userPanel_Card.SuspendLayout();
            panel1.SuspendLayout();
            SuspendLayout();
            // 
            // userPanel_Card
            // 
            userPanel_Card.AlwaysRefresh = false;
            userPanel_Card.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            userPanel_Card.BackColor = Color.FromArgb(252, 252, 252);
            userPanel_Card.BackColorTitle = Color.Empty;
            userPanel_Card.BackColorTitle1 = Color.FromArgb(230, 230, 230);
            userPanel_Card.BackColorTitle2 = Color.FromArgb(200, 200, 200);
            userPanel_Card.BorderColor = Color.FromArgb(150, 140, 130);
            userPanel_Card.BorderWidht = 1;
            userPanel_Card.ColorStyle = default(UserPanel.inColorStyle);
            userPanel_Card.Controls.Add(Label_ActualCard);
            userPanel_Card.Controls.Add(panel1);
            userPanel_Card.Expand = true;
            userPanel_Card.ExpandHight = 200;
            userPanel_Card.Location = new Point(12, 319);
            userPanel_Card.Name = "userPanel_Card";
            userPanel_Card.PanelStyle = UserPanel.inBorderSyle.Title;
            userPanel_Card.ShowHighlight = false;
            userPanel_Card.Size = new Size(690, 179);
            userPanel_Card.StepLine = 15;
            userPanel_Card.TabIndex = 2;
            userPanel_Card.Text = "Variables list";
            userPanel_Card.Title = "Variables list";
            userPanel_Card.TitleColor = Color.FromArgb(30, 30, 30);
            userPanel_Card.TitleFont = new Font("MS Reference Sans Serif", 11F);
            userPanel_Card.SizeChanged += userPanel_Card_SizeChanged;
            // 
            // Label_ActualCard
            // 
            Label_ActualCard.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            Label_ActualCard.BackColor = Color.Transparent;
            Label_ActualCard.Cursor = Cursors.Default;
            Label_ActualCard.Font = new Font("MS Reference Sans Serif", 11F);
            Label_ActualCard.ForeColor = Color.FromArgb(30, 30, 30);
            Label_ActualCard.Location = new Point(6, 4);
            Label_ActualCard.Name = "Label_ActualCard";
            Label_ActualCard.Size = new Size(681, 19);
            Label_ActualCard.TabIndex = 1;
            Label_ActualCard.Text = "Actual Data Card";
            Label_ActualCard.TextAlign = ContentAlignment.TopCenter;
            // 
            // panel1
            // 
            panel1.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            panel1.AutoScroll = true;
            panel1.BackColor = SystemColors.Control;
            panel1.Controls.Add(pdmDataCard1);
            panel1.Location = new Point(3, 26);
            panel1.Name = "panel1";
            panel1.Size = new Size(684, 151);
            panel1.TabIndex = 2;
            // 
            // ProgressBar_Files
            // 
            ProgressBar_Files.Anchor = AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            ProgressBar_Files.Location = new Point(15, 507);
            ProgressBar_Files.Name = "ProgressBar_Files";
            ProgressBar_Files.Size = new Size(502, 20);
            ProgressBar_Files.TabIndex = 53;
            ProgressBar_Files.Visible = false;
            // 
            // elementHost1
            // 
            elementHost1.Dock = DockStyle.Top;
            elementHost1.Location = new Point(0, 0);
            elementHost1.Name = "elementHost1";
            elementHost1.Size = new Size(714, 60);
            elementHost1.TabIndex = 0;
            elementHost1.Text = "elementHost1";
            elementHost1.Child = swftTitle;
            // 
            // PDMPropertiesCard_Button_Apply
            // 
            PDMPropertiesCard_Button_Apply.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            PDMPropertiesCard_Button_Apply.Font = new Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            PDMPropertiesCard_Button_Apply.Location = new Point(520, 504);
            PDMPropertiesCard_Button_Apply.Name = "PDMPropertiesCard_Button_Apply";
            PDMPropertiesCard_Button_Apply.Size = new Size(88, 26);
            PDMPropertiesCard_Button_Apply.TabIndex = 3;
            PDMPropertiesCard_Button_Apply.Text = "Apply";
            PDMPropertiesCard_Button_Apply.UseVisualStyleBackColor = true;
            PDMPropertiesCard_Button_Apply.Click += PDMPropertiesCard_Button_Apply_Click;
            // 
            // PDMPropertiesCard_Button_Exit
            // 
            PDMPropertiesCard_Button_Exit.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            PDMPropertiesCard_Button_Exit.Location = new Point(614, 504);
            PDMPropertiesCard_Button_Exit.Name = "PDMPropertiesCard_Button_Exit";
            PDMPropertiesCard_Button_Exit.Size = new Size(88, 26);
            PDMPropertiesCard_Button_Exit.TabIndex = 4;
            PDMPropertiesCard_Button_Exit.Text = "Exit";
            PDMPropertiesCard_Button_Exit.UseVisualStyleBackColor = true;
            PDMPropertiesCard_Button_Exit.Click += PDMPropertiesCard_Button_Exit_Click;
            // 
            // Label_ProgressBar
            // 
            Label_ProgressBar.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
            Label_ProgressBar.AutoSize = true;
            Label_ProgressBar.BackColor = Color.Transparent;
            Label_ProgressBar.Location = new Point(11, 529);
            Label_ProgressBar.Name = "Label_ProgressBar";
            Label_ProgressBar.Size = new Size(0, 13);
            Label_ProgressBar.TabIndex = 54;
            Label_ProgressBar.Tag = "No translation";
            // 
            // Label_NextCard
            // 
            Label_NextCard.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            Label_NextCard.BackColor = Color.Transparent;
            Label_NextCard.Font = new Font("MS Reference Sans Serif", 11F);
            Label_NextCard.ForeColor = Color.FromArgb(30, 30, 30);
            Label_NextCard.Location = new Point(0, 297);
            Label_NextCard.Name = "Label_NextCard";
            Label_NextCard.Size = new Size(714, 19);
            Label_NextCard.TabIndex = 55;
            Label_NextCard.Text = "Next Data Card: XXX";
            Label_NextCard.TextAlign = ContentAlignment.TopCenter;
            // 
            // pdmDataCard1
            // 
            pdmDataCard1.Location = new Point(3, 3);
            pdmDataCard1.Name = "pdmDataCard1";
            pdmDataCard1.Size = new Size(137, 145);
            pdmDataCard1.TabIndex = 0;
            // 
            // SelectFilesAndFolders
            // 
            SelectFilesAndFolders.Dock = DockStyle.Top;
            SelectFilesAndFolders.Location = new Point(0, 60);
            SelectFilesAndFolders.Margin = new Padding(6);
            SelectFilesAndFolders.mcApplicationName = "SelectFilesAndFolders";
            SelectFilesAndFolders.mcCommentEpdm = "";
            SelectFilesAndFolders.mcCommentProgress = null;
            SelectFilesAndFolders.mcEnableAdding = true;
            SelectFilesAndFolders.mcEnableDragAndDrop = false;
            SelectFilesAndFolders.mcExpand = true;
            SelectFilesAndFolders.mcExtractEpdmFile = true;
            SelectFilesAndFolders.mcIdEpdm = null;
            SelectFilesAndFolders.mcLicence = "VELNONOR2014";
            SelectFilesAndFolders.mcProgressBar = ProgressBar_Files;
            SelectFilesAndFolders.mcProgressFolders = true;
            SelectFilesAndFolders.mcRapportCheckIn = "";
            SelectFilesAndFolders.mcSelectFileAssembly = false;
            SelectFilesAndFolders.mcSelectFileDrawing = false;
            SelectFilesAndFolders.mcSelectFileOther = true;
            SelectFilesAndFolders.mcSelectFileOtherExt = "*";
            SelectFilesAndFolders.mcSelectFilePart = false;
            SelectFilesAndFolders.mcShowActiveDoc = false;
            SelectFilesAndFolders.mcShowAddFiles = true;
            SelectFilesAndFolders.mcShowAddFolder = true;
            SelectFilesAndFolders.mcShowInfoSelection = true;
            SelectFilesAndFolders.mcShowPreview = true;
            SelectFilesAndFolders.mcShowSubFolder = true;
            SelectFilesAndFolders.mcSubFoldersChecked = true;
            SelectFilesAndFolders.mcViewEpdm = null;
            SelectFilesAndFolders.Name = "SelectFilesAndFolders";
            SelectFilesAndFolders.Size = new Size(714, 234);
            SelectFilesAndFolders.TabIndex = 1;
            SelectFilesAndFolders.Tag = "No translation";
            SelectFilesAndFolders.mcFilterChanged += SelectFilesAndFolders_mcFilterChanged;
            SelectFilesAndFolders.mcSelectedIndexChanged += selectFilesAndFolders1_mcSelectedIndexChanged;
            SelectFilesAndFolders.mcFileAdded += SelectFilesAndFolders_mcFileAdded;
            SelectFilesAndFolders.mcFileRemoved += SelectFilesAndFolders_mcFileRemoved;
            // 
            // FrmMain
            // 
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(714, 544);
            Controls.Add(Label_NextCard);
            Controls.Add(Label_ProgressBar);
            Controls.Add(ProgressBar_Files);
            Controls.Add(PDMPropertiesCard_Button_Exit);
            Controls.Add(PDMPropertiesCard_Button_Apply);
            Controls.Add(userPanel_Card);
            Controls.Add(SelectFilesAndFolders);
            Controls.Add(elementHost1);
            Icon = (Icon)resources.GetObject("$this.Icon");
            MinimumSize = new Size(730, 447);
            Name = "FrmMain";
            Text = "PDMPropertiesCard";
            FormClosing += FrmMain_FormClosing;
            Load += frmMain_Load;
            Shown += FrmMain_Shown;
            userPanel_Card.ResumeLayout(false);
            panel1.ResumeLayout(false);
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
