/*
 * A WinForms control hosts a PDM data card and records the values the card reports through the
 * view callback. It then writes those values to a batch of vault files and folders. A caller first
 * calls Init and subscribes to the three events, then calls GetView or GetViewbyId to create the
 * card view inside this control. SaveCardVariables sets the vault, flushes the card so values are
 * collected, and writes them per file configuration according to the loaded options. Results go to
 * success and failure report groups, with progress and status text pushed out through the events.
 */
using EPDM.Interop.epdm;
using telnoLia;
using myPDMStandard2013;
using myPDMStandard2013.myPDMReport;
using myPDMStandard2013.myPDMtools;
using PDMPropertiesCard.Models;
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace PDMPropertiesCard.Controls
{
    /// <summary>
    /// Acts as both the card view's parent window and its callback object, so the card's values
    /// come back into this instance through SetCtrlData.
    /// </summary>
    public class PdmDataCard : UserControl, IEdmCardViewCallback6, EdmCallback
    {
        /// <summary>
        /// A variable whose Flags equals exactly this value does not make the file need a checkout;
        /// the comparison is by equality, not by bit test.
        /// </summary>
        private const int NotConfigurableFlag = 4;
        /// <summary>
        /// Passed to UnlockFile when the caller asks for a new version.
        /// </summary>
        private const int UnlockFlagsNewVersion = 108;
        /// <summary>
        /// Passed to UnlockFile when no new version is requested.
        /// </summary>
        private const int UnlockFlagsSave = 44;

        private Standard _rdStandard;
        private IEdmVault15 _vault15;
        /// <summary>
        /// Filled by SetCtrlData and cleared at the start of each save, so it holds only the values
        /// reported for the current save.
        /// </summary>
        private readonly List<PdmCardData> _cardVariable = new List<PdmCardData>();
        private IEdmCardView63 _pdMview63;
        /// <summary>
        /// Card ID of the view cached by GetViewbyId; GetView does not update it.
        /// </summary>
        private int _cardID = 0;
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// All three events are invoked without a null check, so each must have a subscriber before
        /// SaveCardVariables runs.
        /// </summary>
        public event RequestTextChangeDelegate RequestLabelTextChange;
        public event RequestValueChangeDelegate RequestProgressBarIncValueChange;
        public event RequestValueChangeDelegate RequestProgressBarMaxChange;

        public PdmDataCard()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Must be called before saving, since the save uses this object for logging and for every
        /// translated report text.
        /// </summary>
        public void Init(Standard rdStandard)
        {
            _rdStandard = rdStandard;
        }

        #region public

        /// <summary>
        /// Looks up the card by the file's extension without the dot and in lower case, so
        /// "Part.SLDPRT" asks for "sldprt"; any exception yields 0.
        /// </summary>
        public static int GetCardID(ref IEdmFile11 file, string folder, ref IEdmVault15 pdMvault15)
        {
            try
            {
                var pdMfolder = pdMvault15.GetFolderFromPath(folder);
                return pdMfolder.GetCardID(Path.GetExtension(file.Name).Replace(".", "").ToLower());
            }
            catch (Exception) { }

            return 0;
        }

        /// <summary>
        /// Asks the folder for the card registered under "."; any exception yields 0.
        /// </summary>
        public static int GetCardID(ref IEdmFolder5 folder, ref IEdmVault15 pdMvault15)
        {
            try
            {
                return folder.GetCardID(".");
            }
            catch (Exception) { }

            return 0;
        }

        /// <summary>
        /// Creates a new card view for the file (ID 0 when file is null) in the given folder and
        /// sizes this control to the card; any failure returns null and leaves the previous view
        /// field unchanged.
        /// </summary>
        public IEdmCardView63 GetView(ref IEdmFile11 file, string folder, ref IEdmVault15 pdMvault15)
        {
            try
            {
                int x = 0, y = 0;

                var pdMfolder = pdMvault15.GetFolderFromPath(folder);
                var pdMcardviewParams = new EdmCardViewParams
                {
                    mlFileID = file?.ID ?? 0,
                    mlFolderID = pdMfolder.ID,
                    mlCardID = 0,
                    mlX = 0,
                    mlY = 0,
                    mhParentWindow = Handle.ToInt32(),
                    mlEdmCardViewFlags = 0xfd
                };

                // Reading Handle forces the control's window to exist, since the card view needs a
                // parent window.
                _pdMview63 = pdMvault15.CreateCardViewEx2(ref pdMcardviewParams, this);
                _pdMview63?.GetCardSize(out x, out y);

                Height = y;
                Width = x;

                return _pdMview63;
            }
            catch (Exception) { }
            return null;
        }

        /// <summary>
        /// Reuses the current view only when the requested card ID matches the cached one; the file
        /// and folder are not part of that check. For example, after GetView, a call with cardId 0
        /// returns GetView's view, because _cardID is still 0. Unlike GetView, exceptions here
        /// reach the caller.
        /// </summary>
        public IEdmCardView63 GetViewbyId(ref IEdmFile11 file, ref IEdmFolder5 folder5, int cardId, ref IEdmVault15 pdMvault15)
        {
            if (_pdMview63 != null && cardId == _cardID)
            {
                return _pdMview63;
            }

            int x = 0, y = 0;

            var pdMcardviewParams = new EdmCardViewParams
            {
                mlFileID = file?.ID ?? 0,
                mlFolderID = folder5?.ID ?? 0,
                mlCardID = cardId,
                mlX = 0,
                mlY = 0,
                mhParentWindow = this.Handle.ToInt32(),
                mlEdmCardViewFlags = 0xfd
            };

            _pdMview63 = pdMvault15.CreateCardViewEx2(ref pdMcardviewParams, this);
            _pdMview63?.GetCardSize(out x, out y);

            Height = y;
            Width = x;

            // The ID is stored only after creation succeeds, so a failed creation does not leave a
            // cached ID pointing at an old view.
            _cardID = cardId;

            return _pdMview63;
        }

        /// <summary>
        /// Both show and hide do nothing when no view has been created yet.
        /// </summary>
        public void RefreshCard()
        {
            _pdMview63?.ShowWindow(true);
        }

        public void CloseWindow()
        {
            _pdMview63?.ShowWindow(false);
        }

        #endregion public

        #region implements inferface

        /// <summary>
        /// These callbacks do nothing; progress and status from the card are not forwarded to this
        /// control's events.
        /// </summary>
        public void SetModifiedFlag()
        {
        }

        public void SetProgressRange(int lMin, int lMax)
        {
        }

        public void SetProgressPos(int lPos)
        {
        }

        public void SetStatusMessage(string bsMessage)
        {
        }

        public void OnAddInInput(int lFlags)
        {
        }

        /// <summary>
        /// Always returns null, so this control supplies no value to the card.
        /// </summary>
        public object GetCtrlData(int lCardWnd, int lCardId, int lControlId, int lVariableId, string bsVariableName, IEdmCardView5 poView)
        {
            return null;
        }

        /// <summary>
        /// Called by the card for each control value. Each call appends a new entry, so a variable
        /// reported twice is written twice, with the later value applied last.
        /// </summary>
        public void SetCtrlData(int lCardWnd, int lCardId, int lControlId, int lVariableId, string bsVariableName, IEdmCardView5 poView, ref object poValue)
        {
            try
            {
                // Null or empty values are never recorded, so clearing a field on the card writes
                // nothing for that variable.
                if (poValue == null || string.IsNullOrEmpty(poValue.ToString()))
                {
                    return;
                }

                // Uses _vault15, which SaveCardVariables assigns before the card is flushed. If
                // the callback comes earlier, the lookup throws and the catch drops the value.
                IEdmVariableMgr5 variableMgr5 = (IEdmVariableMgr5)_vault15;
                object variableId = lVariableId;
                IEdmVariable5 var = variableMgr5.GetVariable(ref variableId);

                // The variable's Flags are kept so the save can decide whether the file needs a
                // checkout.
                _cardVariable.Add(new PdmCardData
                {
                    CardWnd = lCardWnd,
                    CardId = lCardId,
                    ControlId = lControlId,
                    VariableId = lVariableId,
                    VariableName = bsVariableName,
                    Value = Convert.ToString(poValue),
                    Flag = var.Flags
                });

            }
            catch (Exception) { }
        }

        public object GetDefaultValueComponent(EdmDefValComp eValue)
        {
            return null;
        }

        #endregion implements inferface

        #region pdm

        /// <summary>
        /// The progress maximum counts folders as well as files.
        /// </summary>
        public void SaveCardVariables(IEdmVault15 vault15, List<InfoFile> files, int language, bool replaceVersion, string comment, int handle, MyReportGroup SuccessGroup, MyReportGroup IncorrectGroup)
        {
            this.RequestProgressBarMaxChange(files.Count);

            // Must be set before Save calls SaveData, because SetCtrlData reads this field while
            // the card reports its values.
            _vault15 = vault15;
            Save(_vault15, _cardVariable, _pdMview63, _rdStandard, files, replaceVersion, comment, handle, SuccessGroup, IncorrectGroup);
        }

        /// <summary>
        /// The parameters share names with the fields and shadow them, so inside this method those
        /// names refer to the arguments.
        /// </summary>
        private void Save(IEdmVault15 _vault15, List<PdmCardData> _cardVariable, IEdmCardView63 _pdMview63, Standard _rdStandard, List<InfoFile> files, bool replaceVersion, string comment, int handle, MyReportGroup SuccessGroup, MyReportGroup IncorrectGroup)
        {
            // Clearing before SaveData means only values reported from this point on are written.
            // A SaveData failure is only logged, and the loop still runs with whatever was
            // collected.
            _cardVariable.Clear();
            try
            {
                _pdMview63.SaveData();
            }
            catch (Exception ex)
            {
                _rdStandard.myCAD_WriteInLog("Error during IEdmCardView63.SaveData() : " + ex.Message, false, null);
            }

            var options = OptionsmPDMtools.LoadmyPDMtoolsOptions(_vault15, Convert.ToInt32("2025"));
            int progress = 0;
            // Files are processed before folders, and both loops share the same progress counter.
            // With three files and one folder, the labels read 0/4, 1/4, 2/4 and then 3/4, because
            // the counter is post-incremented.
            foreach (var item in files.Where(x => !x.isFolder))
            {
                RequestLabelTextChange.Invoke($"{_rdStandard.mcmyCAD.Traduction2("pdmdatacard_Progress_CopyFile")} {progress++} / {files.Count}        {_rdStandard.mcmyCAD.Traduction2("pdmdatacard_Progress_Filename")} {Path.GetFileName(item.stFileName)}");

                var isLocked = false;
                _rdStandard.myCAD_WriteInLog($"Saving Variables for File: {item}", false, null);

                try
                {
                    var file = _vault15.GetFileFromPath(item.stFileName, out IEdmFolder5 folder);
                    try
                    {
                        // A checkout is needed if at least one recorded variable has Flags other
                        // than NotConfigurableFlag. With an empty list, no checkout happens.
                        if (_cardVariable.FirstOrDefault(x => x.Flag != NotConfigurableFlag) != null)
                        {
                            if (!file.IsLocked)
                            {
                                file.LockFile(folder.ID, handle);
                            }
                            else
                            {
                                // Machine names are compared ignoring case. A file checked out on
                                // another computer is reported as failed and skipped without
                                // writing.
                                if (file.LockedOnComputer.ToLower() != Environment.MachineName.ToLower())
                                {
                                    IncorrectGroup.AddItem(item.stFileName, _rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_FailedTitle"), _rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_FailedCheckout") + Environment.MachineName.ToLower(), 0, 0);
                                    _rdStandard.myCAD_WriteInLog("Error on Saving Variables for File: " + item + $" Error: {_rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_FailedCheckout")}" + Environment.MachineName.ToLower(), false, null);
                                    continue;
                                }
                                // The file was already checked out here, so later steps neither
                                // check it in nor undo the checkout.
                                isLocked = true;
                            }
                        }

                        var enumerator = (IEdmEnumeratorVariable10)file.GetEnumeratorVariable("");
                        StringBuilder stringBuilder = new StringBuilder();

                        // Exactly one of the three configuration modes below applies, and each
                        // mode flushes the enumerator after every configuration it writes.
                        if (options.Configuration.PDMPropertiesCard_Configuration == Type_Config.ActiveConfiguration)
                        {
                            string Configuration;
                            // Writes to the "@" configuration when the file has one, otherwise to
                            // its first configuration.
                            if (GetConfigurations(ref file).Contains("@"))
                            {
                                Configuration = "@";
                            }
                            else
                            {
                                Configuration = GetConfigurations(ref file).FirstOrDefault();
                            }

                            foreach (PdmCardData var in _cardVariable)
                            {
                                object value = var.Value;
                                enumerator.SetVar(var.VariableName, Configuration, ref value, false);
                                stringBuilder.AppendLine(_rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_SuccessProperty") + var.VariableName + " = " + var.Value + " -> " + _rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_SuccessConfiguration") + " = '" + Configuration + "'<BR>");
                            }

                            enumerator.Flush();
                        }

                        if (options.Configuration.PDMPropertiesCard_Configuration == Type_Config.ConfigurationName)
                        {
                            // The option holds ';'-separated wildcard patterns matched against
                            // each configuration name, ignoring case. For example, "Default;Conf*"
                            // selects "Default" and "Conf-1". A configuration matching two
                            // patterns is written twice.
                            foreach (var PDMPropertiesCard_Configuration in options.Configuration.PDMPropertiesCard_ConfigurationSpecific.Split(';'))
                            {
                                foreach (var Configuration in GetConfigurations(ref file))
                                {
                                    if (Regex.IsMatch(Configuration.ToLower(), WildCardToRegular(PDMPropertiesCard_Configuration).ToLower()))
                                    {
                                        foreach (PdmCardData var in _cardVariable)
                                        {
                                            object value = var.Value;
                                            enumerator.SetVar(var.VariableName, Configuration, ref value, false);
                                            stringBuilder.AppendLine(_rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_SuccessProperty") + var.VariableName + " = " + var.Value + " -> " + _rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_SuccessConfiguration") + " = '" + Configuration + "'<BR>");
                                        }

                                        enumerator.Flush();
                                    }
                                }
                            }
                        }

                        // Writes every variable to every configuration the file reports.
                        if (options.Configuration.PDMPropertiesCard_Configuration == Type_Config.All)
                        {
                            foreach (var Configuration in GetConfigurations(ref file))
                            {
                                foreach (PdmCardData var in _cardVariable)
                                {
                                    object value = var.Value;
                                    enumerator.SetVar(var.VariableName, Configuration, ref value, false);
                                    stringBuilder.AppendLine(_rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_SuccessProperty") + var.VariableName + " = " + var.Value + " -> " + _rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_SuccessConfiguration") + " = '" + Configuration + "'<BR>");
                                }

                                enumerator.Flush();
                            }
                        }

                        enumerator?.CloseFile(true);

                        // When no variable needed a checkout, the file was never locked, so it is
                        // reported as a success without a check-in.
                        if (_cardVariable.FirstOrDefault(x => x.Flag != NotConfigurableFlag) == null)
                        {
                            SuccessGroup.AddItem(item.stFileName, _rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_SuccessTitle"), stringBuilder.ToString(), 0, 0);
                            continue;
                        }

                        // Only a checkout made by this loop is checked in. replaceVersion picks
                        // between the two unlock flag values.
                        if (!isLocked)
                        {
                            if (replaceVersion)
                            {
                                file.UnlockFile(0, comment, UnlockFlagsNewVersion, null);
                            }
                            else
                            {
                                file.UnlockFile(0, comment, UnlockFlagsSave, null);
                            }
                        }
                        SuccessGroup.AddItem(item.stFileName, _rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_SuccessTitle"), stringBuilder.ToString(), 0, 0);
                    }
                    catch (Exception ex)
                    {
                        IncorrectGroup.AddItem(item.stFileName, _rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_FailedTitle"), _rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_FailedMessage") + ex.Message, 0, 0);
                        _rdStandard.myCAD_WriteInLog($"Error on Saving Variables for File: {item} Error: {ex.Message}", false, null);
                        // An undo is attempted unless the file was already checked out before the
                        // save. If the undo itself throws, the outer catch reports the file again.
                        if (!isLocked)
                        {
                            file.UndoLockFile(0, true);
                        }
                    }
                }
                catch (Exception ex)
                {
                    // Reached mainly when the file cannot be resolved from its path. This path
                    // also advances the progress bar by one.
                    IncorrectGroup.AddItem(item.stFileName, _rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_FailedTitle"), _rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_FailedMessage") + ex.Message, 0, 0);
                    _rdStandard.myCAD_WriteInLog($"Error on Saving Variables for File: {item} Error: {ex.Message}", false, null);
                    RequestProgressBarIncValueChange.Invoke(1);
                }
            }
            // Folder variables are written with an empty configuration name, using the folder cast
            // to a variable enumerator. Each value is flushed on its own.
            foreach (var item in files.Where(x => x.isFolder))
            {
                _rdStandard.myCAD_WriteInLog($"Saving Variables for Folder: {item}", false, null);
                try
                {
                    IEdmFolder5 folder = _vault15.GetFolderFromPath(item.stFileName);
                    RequestLabelTextChange.Invoke($"{_rdStandard.mcmyCAD.Traduction2("pdmdatacard_Progress_CopyFolder")} {progress++} / {files.Count}        {_rdStandard.mcmyCAD.Traduction2("pdmdatacard_Progress_Foldername")} {folder.Name}");
                    foreach (PdmCardData var in _cardVariable)
                    {
                        IEdmEnumeratorVariable5 enumerator5 = (IEdmEnumeratorVariable5)folder;
                        object value = var.Value;
                        enumerator5.SetVar(var.VariableName, "", ref value, false);
                        enumerator5.Flush();
                    }

                    SuccessGroup.AddItem(item.stFileName, _rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_SuccessTitle"), _rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_SuccessMessage"), 0, 0);
                }
                catch (Exception ex)
                {
                    IncorrectGroup.AddItem(item.stFileName, _rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_FailedTitle"), _rdStandard.mcmyCAD.Traduction2("pdmdatacard_Report_FailedMessage") + ex.Message, 0, 0);
                    _rdStandard.myCAD_WriteInLog($"Error on Saving Variables for Folder: {item} Error: {ex.Message}", false, null);
                }
                // Every folder advances the progress bar by one, whether it succeeded or failed.
                RequestProgressBarIncValueChange.Invoke(1);
            }

            // Clears the status text once both loops finish.
            RequestLabelTextChange.Invoke("");
        }

        /// <summary>
        /// Walks the string list from its head position; GetNext advances the position until it
        /// becomes null. A file with no configurations yields an empty list.
        /// </summary>
        private static IEnumerable<string> GetConfigurations(ref IEdmFile5 file)
        {
            List<string> @enum = new List<string>();
            object pvStrLst = null;
            EdmStrLst5 configurations = file.GetConfigurations(ref pvStrLst);
            IEdmPos5 posStart = configurations.GetHeadPosition();
            while (!posStart.IsNull)
            {
                @enum.Add(configurations.GetNext(posStart));
            }

            return @enum;
        }

        /// <summary>
        /// Turns a wildcard into an anchored regex: "Conf*?" escapes to "Conf\*\?" and becomes
        /// "^Conf.*.$", which must match the whole name.
        /// </summary>
        private static string WildCardToRegular(string value)
        {
            return "^" + Regex.Escape(value).Replace("\\?", ".").Replace("\\*", ".*") + "$";
        }

        #endregion pdm

        private void PdmDataCard_Load(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Disposes designer components only on explicit disposal, then lets the base control free
        /// its window.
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
        /// Sets font-based scaling and wires the Load handler, which does nothing.
        /// </summary>
        private void InitializeComponent()
        {
            this.SuspendLayout();
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "PdmDataCard";
            this.Load += new EventHandler(this.PdmDataCard_Load);
            this.ResumeLayout(false);
        }
    }

    /// <summary>
    /// The events use these delegates to carry status text or a progress number to the hosting
    /// form.
    /// </summary>
    public delegate void RequestTextChangeDelegate(string newText);

    public delegate void RequestValueChangeDelegate(int value);
}
