using System;
using System.Diagnostics;
using System.Text.RegularExpressions;
using EPDM.Interop.epdm;
using myPDMStandard2013;
using myPDMStandard2013.Talsaro.ePDMCore.Library;

namespace Start
{
    /// <summary>What the Start action does: open a location, or run a program with arguments.</summary>
    public enum eStartType
    {
        Link = 0,
        Execute = 1
    }

    /// <summary>The settings of one Start action; the paths are patterns with |...| fields of the vault.</summary>
    [Serializable]
    public class StartConfigData
    {
        public eStartType eStartType = eStartType.Link;
        public string LinkPathCFN = "";
        public string ExecutePathCFN = "";
        public string ArgsCFN = "";
    }

    /// <summary>Keeps one StartConfigData, stored as text.</summary>
    public class StartConfigurationManagement : LoadSaveConverter<StartConfigData>
    {
        public StartConfigurationManagement()
        {
            _cdConfiguration = new StartConfigData();
        }

        public StartConfigData Configuration
        {
            get { return _cdConfiguration; }
        }
    }

    /// <summary>
    /// The Start action: its settings, read from the action's stored text, and the start itself on
    /// the selected file or folder.
    /// </summary>
    public class StartModel
    {
        private readonly EdmVault5 vault;
        private readonly Standard standard;

        public StartConfigurationManagement StartSaveLoad { get; } = new StartConfigurationManagement();

        public StartModel(string serializedData, EdmVault5 vault, Standard standard)
        {
            this.vault = vault;
            this.standard = standard;
            Shared.Standard = standard;
            // Empty or unreadable settings leave the defaults (a link with no path).
            StartSaveLoad.LoadConfigurationFromConfigString(serializedData ?? "");
        }

        public string SaveDatas()
        {
            string data = "";
            StartSaveLoad.SaveConfigurationToConfigString(ref data);
            return data;
        }

        /// <summary>The pattern with each |...| field replaced by its value for the file (or, with none, the folder).</summary>
        private string Evaluate(string pattern, IEdmFile5 file, IEdmFolder5 folder)
        {
            FieldConverter2 converter = file != null ? new FieldConverter2(ref file, ref folder, "@") : new FieldConverter2(ref folder);
            return Regex.Replace(pattern ?? "", @"[|]{1}([^|]*)[|]{1}", converter.matchEvaluatorFunction);
        }

        /// <summary>
        /// Link: opens the evaluated path (a folder, a document or an address) with the program the
        /// system gives it. Execute: starts the evaluated program with the evaluated arguments.
        /// </summary>
        public Process RunStart(IEdmFile5 file, IEdmFolder5 folder)
        {
            StartConfigData config = StartSaveLoad.Configuration;
            ProcessStartInfo info;
            if (config.eStartType == eStartType.Execute)
            {
                string program = Evaluate(config.ExecutePathCFN, file, folder);
                info = new ProcessStartInfo(program, Evaluate(config.ArgsCFN, file, folder)) { UseShellExecute = false };
            }
            else
            {
                info = new ProcessStartInfo(Evaluate(config.LinkPathCFN, file, folder)) { UseShellExecute = true };
            }
            standard.myCAD_WriteInLog("Start: " + info.FileName + " " + info.Arguments);
            return Process.Start(info);
        }
    }
}
