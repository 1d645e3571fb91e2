/*
 * Copies dropped files into a PDM vault according to configured rules, reports each outcome, and
 * can check the added files in afterwards. Copy loads the rule list from the vault's tool options
 * and then tries every rule on every file. Each rule type has a matcher (always, extension, Office
 * property, SolidWorks property, file name, folder), and a matcher calls AddFile when its rule
 * matches. AddFile adds the file to the vault, writes a success or failure entry into a report
 * group, and sets a shared flag that Copy reads to spot files no rule handled. The window handle,
 * the standard object and the report groups are held in static fields that Copy sets, so Copy must
 * run before any helper, and overlapping calls would share that state.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using System.Windows.Controls;
using System.Windows.Threading;
using DragToPDM.Models;
using static DragToPDM.Models.Configuration;
using static DragToPDM.Models.Conditions;
using EPDM.Interop.epdm;
using myPDMStandard2013;
using myPDMStandard2013.myPDMReport;
using myPDMStandard2013.myPDMtools;
using Excel = Microsoft.Office.Interop.Excel;
using Word = Microsoft.Office.Interop.Word;

namespace DragToPDM.Helper
{
    internal static class RuleCopy
    {
        /// <summary>
        /// Window handle passed to the vault folder dialog and to every AddFile call. It is set at
        /// the start of each Copy call.
        /// </summary>
        private static int _handle;
        private static myPDMStandard2013.Standard _rdStandard;
        private static MyReportGroup _successgroup;
        private static MyReportGroup _incorrectgroup;
        /// <summary>
        /// Per-file flag. AddFile sets it to true whenever it writes a report entry, whether
        /// success or failure, and sets it to false when the added file cannot be found again. Copy
        /// resets it before each file and reads it after the last rule.
        /// </summary>
        private static bool insertedReport;
        /// <summary>
        /// Stores the handle and report groups in the static fields before the null check. A null
        /// file array therefore returns early, but the fields still hold the new values.
        /// </summary>
        public static void Copy(int handle, string[] files, IEdmVault15 edmVault, myPDMStandard2013.Standard rdStandard, ref MyReportGroup successGroup, ref MyReportGroup IncorrectGroup, ProgressBar ProgressBar)
        {
            _rdStandard = rdStandard;
            _successgroup = successGroup;
            _incorrectgroup = IncorrectGroup;
            _handle = handle;

            if (files == null)
                return;

            // Load Parameters
            var paramOption = OptionsmPDMtools.LoadmyPDMtoolsOptions(edmVault, Convert.ToInt32(myPDMtools_Enumeration.myTools.DragToPDM));
            // Builds the rule list from the option string kept in the vault configuration. The
            // same rule objects are reused for every file, so changes made to them below carry
            // over to later files.
            var rules = new Models.DTPRules(paramOption.Configuration.DragToPDM_Rules);

            // One progress step per file-and-rule pair. For example, 3 files and 4 rules give a
            // maximum of 12, and the inner loop advances the bar once per pair.
            ProgressBar.Maximum = files.Count() * rules.Count;

            // Collects the result of every matcher call, including nulls for rules that did not
            // match or failed. The check-in loop skips the nulls.
            var m_file = new List<IEdmFile5>();

            foreach (var file in files)
            {
                insertedReport = false;
                foreach (var rule in rules)
                {
                    //Set Filename
                    var filename = Path.GetFileName(file);

                    // Ask User before Copy
                    if (rule.AskUser)
                    {
                        // Opens the vault folder browser, starting at the rule's configured path
                        // under the vault root.
                        var selectedFolder = edmVault.BrowseForFolder2(_handle, _rdStandard.mcmyCAD.Traduction2("BrowseFolder", "", "", "", "", "", ""), edmVault.GetFolderFromPath(Path.Combine(edmVault.RootFolderPath, rule.Path)), 0);
                        if (selectedFolder != null)
                        {
                            // Stores the chosen folder relative to the vault root: with a root of
                            // C:\Vault and a selection of C:\Vault\Parts\A, the path becomes
                            // Parts\A. Clearing AskUser makes later files in this Copy call reuse
                            // the folder without asking. If the dialog returns null, the
                            // configured path stays and the next file asks again.
                            rule.Path = selectedFolder.LocalPath.Replace(edmVault.RootFolderPath + "\\", "");
                            rule.AskUser = false;
                        }
                    }

                    {
                        // Always
                        if (rule.RuleType == E_RuleType.Always)
                            m_file.Add(Always(edmVault, file, rule, filename));

                        // ByFileType
                        if (rule.RuleType == E_RuleType.FileType)
                            m_file.Add(FileType(edmVault, file, rule, filename));

                        // IF OPropertie
                        if (rule.RuleType == E_RuleType.OProperties)
                            m_file.Add(OProperties(edmVault, file, rule, filename));

                        // IF Sw Properties
                        if (rule.RuleType == E_RuleType.SwProperties)
                            m_file.Add(SwProperties(edmVault, file, rule, filename));

                        // IF Filename properties
                        if (rule.RuleType == E_RuleType.FileName)
                            m_file.Add(FileName(edmVault, file, rule, filename));

                        // IF Filepath properties
                        if (rule.RuleType == E_RuleType.FilePath)
                            m_file.Add(FilePath(edmVault, file, rule, filename));
                    }

                    GC.Collect();
                    // Dispatcher.Invoke runs the increment on the progress bar's own thread and
                    // waits for it, at Background priority.
                    ProgressBar.Dispatcher.Invoke(() => ProgressBar.Value++, DispatcherPriority.Background);
                }

                // No AddFile call wrote a report entry for this file, so a single "no rule"
                // failure entry is recorded instead.
                if (insertedReport == false)
                    _incorrectgroup.AddItem(file, _rdStandard.mcmyCAD.Traduction2("Report_FailedTitle", "", "", "", "", "", ""), _rdStandard.mcmyCAD.Traduction2("Report_FailedNoRule", "",  "", "", "", "", ""));

            }

            if (paramOption.Configuration.DragToPDM_Checkin)
            {
                //Check-In
                var servicesCheckin = new clServiceCheckIn(paramOption.Configuration.DragToPDM_CheckinOptions, edmVault, _SharedDragToPDM.Language);

                foreach (var f in m_file)
                {
                    if (f != null)
                    {
                        var mess = "";
                        servicesCheckin.CheckInFile(f, ref mess);
                        // Finds the first success entry whose file name equals the vault file's
                        // name. If several rules added files with the same name, each check-in
                        // message is appended to that same first entry.
                        var item = _successgroup.GetItems.Find(m => Path.GetFileName(m.NameFile) == f.Name);
                        if (item != null)
                            item.Comment += "<BR>" + mess;
                    }
                }
            }

        }

        /// <summary>
        /// Tests the rule's wildcard against the full folder of the dropped file, with both sides
        /// lowered. For example, "*\drawings" becomes ^.*\\drawings$ and matches c:\work\drawings.
        /// A root path has a null folder, which throws here, outside AddFile's catch.
        /// </summary>
        private static IEdmFile5 FilePath(IEdmVault15 vault15, string file, DTPRule rule, string newFileName)
        {
            if (Regex.IsMatch(Path.GetDirectoryName(file.ToLower()) ?? throw new InvalidOperationException(), WildCardToRegular(rule.FP_Value).ToLower()))
                return AddFile(vault15, file, rule, newFileName);
            return null;

        }

        /// <summary>
        /// Tests the wildcard against the name without its extension. For example, "prt-*" matches
        /// D:\in\PRT-100.sldprt, because only "prt-100" is compared.
        /// </summary>
        private static IEdmFile5 FileName(IEdmVault15 vault15, string file, DTPRule rule, string newFileName)
        {
            if (Regex.IsMatch(Path.GetFileNameWithoutExtension(file.ToLower()) ?? throw new InvalidOperationException(), WildCardToRegular(rule.FN_Value).ToLower()))
                return AddFile(vault15, file, rule, newFileName);
            return null;
        }

        /// <summary>
        /// Opens the file through the SolidWorks document manager and reads one custom property,
        /// either at document level or from a configuration, as the rule selects. SwPropertieCheck
        /// then decides whether to add the file. If the document cannot be opened, null is returned
        /// and no report entry is written.
        /// </summary>
        private static IEdmFile5 SwProperties(IEdmVault15 vault15, string file, DTPRule rule, string newFileName)
        {
            SolidWorks.Interop.swdocumentmgr.SwDMConfiguration14 swCfg;
            var result = SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError.swDmDocumentOpenErrorNone;
            var document = (SolidWorks.Interop.swdocumentmgr.SwDMDocument17)_SharedDragToPDM.swDocmgr.mcDocument.GetDocument(file, true, ref result);
            if (document == null)
                return null;
            var cfgMgr = document.ConfigurationManager;
            var cfgNames = (string[])cfgMgr.GetConfigurationNames();
            // An empty value and a false existence flag remain when no configuration resolves or
            // matches. A Different or Doesnotexist condition can still add the file in that case.
            var propertyvalue = "";

            var variableexists = false;

            switch (rule.SWP_SelectedConfig)
            {
                case Selection.Custom:
                    {
                        propertyvalue = document.GetCustomProperty2(rule.SWP_Name, out _);
                        variableexists = VariableExists(document, rule);
                    }
                    break;
                // Uses the first configuration name that resolves to a configuration object. The
                // break stops the loop at that configuration.
                case Selection.FirstConfiguration:
                    {
                        {
                            foreach (var cfgName in cfgNames)
                            {
                                swCfg = (SolidWorks.Interop.swdocumentmgr.SwDMConfiguration14)cfgMgr.GetConfigurationByName(cfgName);
                                // The existence check runs after the null test, so it is only
                                // called on a configuration that resolved.
                                if (swCfg == null)
                                    continue;
                                variableexists = VariableExists(swCfg, rule);
                                propertyvalue = swCfg.GetCustomProperty2(rule.SWP_Name, out _);
                                break;
                            }
                        }
                    }
                    break;
                // Uses the first configuration whose name matches the wildcard, ignoring case. For
                // example, "def*" matches "Default".
                case Selection.SpecificConfiguration:
                    {
                        foreach (var cfgName in cfgNames)
                        {
                            if (Regex.IsMatch(cfgName.ToLower() ?? throw new InvalidOperationException(), WildCardToRegular(rule.SWP_SpecificConfig).ToLower()))
                            {
                                swCfg = (SolidWorks.Interop.swdocumentmgr.SwDMConfiguration14)cfgMgr.GetConfigurationByName(cfgName);
                                if (swCfg == null)
                                    continue;
                                variableexists = VariableExists(swCfg, rule);
                                propertyvalue = swCfg.GetCustomProperty2(rule.SWP_Name, out _);
                                break;
                            }
                        }
                    }
                    break;
                default:
                    // Any other selection value throws. The exception is not caught in this class,
                    // so it leaves Copy.
                    throw new ArgumentOutOfRangeException();
            }

            return SwPropertieCheck(vault15, file, rule, newFileName, propertyvalue, variableexists);

        }

        /// <summary>
        /// Compares the rule's property name with each custom property name, ignoring case. A null
        /// name array counts as not found. The configuration overload below applies the same test
        /// to one configuration.
        /// </summary>
        private static bool VariableExists(SolidWorks.Interop.swdocumentmgr.SwDMDocument17 swDoc, DTPRule rule)
        {
            var tableau = (string[])swDoc.GetCustomPropertyNames();

            if (tableau == null) return false;
            foreach (var entry in tableau)
            {
                if (entry.ToLower() == rule.SWP_Name.ToLower())
                    return true;
            }
            return false;
        }

        private static bool VariableExists(SolidWorks.Interop.swdocumentmgr.SwDMConfiguration14 swCfg, DTPRule rule)
        {
            var tableau = (string[])swCfg.GetCustomPropertyNames();

            if (tableau == null) return false;
            foreach (var entry in tableau)
            {
                if (entry.ToLower() == rule.SWP_Name.ToLower())
                    return true;
            }
            return false;
        }

        /// <summary>
        /// Text conditions compare values in lower case. Exist and Doesnotexist look only at the
        /// existence flag, not the value. For example, when no configuration matched, the value is
        /// empty, so Different with the rule value "A" adds the file. Condition values not listed
        /// here return null.
        /// </summary>
        private static IEdmFile5 SwPropertieCheck(IEdmVault15 vault15, string file, DTPRule rule, string newFileName, string propertyvalue, bool variableexists)
        {
                switch (rule.SWP_Condition)
                {
                    case E_SWCondition.Equal:
                        {
                            if (propertyvalue.ToLower() == rule.SWP_Value.ToLower())
                                return AddFile(vault15, file, rule, newFileName);
                            break;
                        }
                    case E_SWCondition.Different:
                        {
                            if (propertyvalue.ToLower() != rule.SWP_Value.ToLower())
                                return AddFile(vault15, file, rule, newFileName);
                            break;
                        }
                    case E_SWCondition.Contains:
                        {
                            if (propertyvalue.ToLower().Contains(rule.SWP_Value.ToLower()))
                                return AddFile(vault15, file, rule, newFileName);
                            break;
                        }
                    case E_SWCondition.Doesnotcontain:
                        {
                            if (!propertyvalue.ToLower().Contains(rule.SWP_Value.ToLower()))
                                return AddFile(vault15, file, rule, newFileName);
                            break;
                        }

                    case E_SWCondition.Exist:
                        if (variableexists)
                            return AddFile(vault15, file, rule, newFileName);
                        break;
                    case E_SWCondition.Doesnotexist:
                        if (!variableexists)
                            return AddFile(vault15, file, rule, newFileName);
                        break;
                }

            return null;
        }

        /// <summary>
        /// Opens Word or Excel files read-only and passes every custom property, then every
        /// built-in property, to OPropertiecheck. The ?? keeps the last non-null result, so a later
        /// non-matching property does not erase an earlier match. Each matching property calls
        /// AddFile again, so a name found in both collections can trigger two adds. Other
        /// extensions return null without opening anything.
        /// </summary>
        private static IEdmFile5 OProperties(IEdmVault15 vault15, string file, DTPRule rule, string newFileName)
        {
            IEdmFile5 returnfile = null;
            
            // Path.GetExtension keeps the dot, so the lowered value, such as ".docx", is looked up
            // as-is in the extension list.
            if (Models.OfficeProperties.O_Word_Extensions.Contains(Path.GetExtension(file)?.ToLower()))
            {
                // Start a Word instance
                var mWord = new Word.Application();
                try
                {
                    // Open document
                    var mDoc = mWord.Documents.Open(file, false, true);

                    // Check Custom
                    foreach (dynamic custom in mDoc.CustomDocumentProperties)
                    {
                        string name, value;
                        // A property whose name or value cannot be read is passed on with an empty
                        // name and value, so one bad property does not end the loop.
                        try
                        {
                            name = Convert.ToString(custom.Name);
                            value = Convert.ToString(custom.Value);
                        }
                        catch (Exception)
                        {
                            name = "";
                            value = "";
                        }
                        returnfile = OPropertiecheck(vault15, file, rule, newFileName, name, value) ?? returnfile;
                    }
                    // Check Document
                    foreach (dynamic custom in mDoc.BuiltInDocumentProperties)
                    {
                        string name, value;
                        try
                        {
                            name = Convert.ToString(custom.Name);
                            value = Convert.ToString(custom.Value);
                        }
                        catch (Exception)
                        {
                            name = "";
                            value = "";
                        }
                        returnfile = OPropertiecheck(vault15, file, rule, newFileName, name, value) ?? returnfile;
                    }

                    // Closes the document without saving. If an exception occurs, the catch
                    // returns the result gathered so far, and the document is not closed before
                    // Word quits.
                    mDoc.Close(false);

                }
                catch (Exception)
                {
                    return returnfile;
                }
                finally
                {
                    // Runs on every path, including the return inside the catch, so the Word
                    // instance started above is always asked to quit without saving.
                    mWord.Quit(false);
                }
            }
            else if (Models.OfficeProperties.O_Excel_Extensions.Contains(Path.GetExtension(file)?.ToLower()))
            {
                var excel = new Excel.Application();
                try
                {
                    // The third argument opens the workbook read-only.
                    var workbook = excel.Workbooks.Open(file, null, (object)true); ;

                    foreach (dynamic custom in workbook.CustomDocumentProperties)
                    {
                        string name, value;
                        try
                        {
                            name = Convert.ToString(custom.Name);
                            value = Convert.ToString(custom.Value);
                        }
                        catch (Exception)
                        {
                            name = "";
                            value = "";
                        }
                        returnfile = OPropertiecheck(vault15, file, rule, newFileName, name, value) ?? returnfile;
                    }

                    foreach (dynamic builtin in workbook.BuiltinDocumentProperties)
                    {
                        string name, value;
                        try
                        {
                            name = Convert.ToString(builtin.Name);
                            value = Convert.ToString(builtin.Value);
                        }
                        catch (Exception)
                        {
                            name = "";
                            value = "";
                        }
                        returnfile = OPropertiecheck(vault15, file, rule, newFileName, name, value) ?? returnfile;
                    }
                    workbook.Close(false);
                }
                catch (Exception)
                {
                    return returnfile;

                }
                finally
                {
                    // Shuts down the Excel instance on every path, including the early return from
                    // the catch.
                    excel.Quit();
                }
            }
            return returnfile;
        }

        /// <summary>
        /// The property name must match the rule name exactly, with case significant, while values
        /// are compared in lower case. Only the four text conditions are handled here, and any
        /// other condition returns null.
        /// </summary>
        private static IEdmFile5 OPropertiecheck(IEdmVault15 vault15, string file, DTPRule rule, string newFileName, string propertyname, string propertyvalue)
        {
            if (propertyname == rule.O_Name)
            {
                switch (rule.O_Condition)
                {
                    case E_OCondition.Equal:
                        {
                            if (propertyvalue.ToLower() == rule.O_Value.ToLower())
                                return AddFile(vault15, file, rule, newFileName);
                            break;
                        }
                    case E_OCondition.Different:
                        {
                            if (propertyvalue.ToLower() != rule.O_Value.ToLower())
                                return AddFile(vault15, file, rule, newFileName);
                            break;
                        }
                    case E_OCondition.Contains:
                        {
                            if (propertyvalue.ToLower().Contains(rule.O_Value.ToLower()))
                                return AddFile(vault15, file, rule, newFileName);
                            break;
                        }
                    case E_OCondition.Doesnotcontain:
                        {
                            if (!propertyvalue.ToLower().Contains(rule.O_Value.ToLower()))
                                return AddFile(vault15, file, rule, newFileName);
                            break;
                        }
                }
            }
            return null;
        }

        private static IEdmFile5 FileType(IEdmVault15 vault15, string file, DTPRule rule, string newFileName)
        {
            // The rule lists extensions separated by commas, with or without dots. Example:
            // ".SLDPRT, dwg" becomes "sldprt" and "dwg". Spaces around each entry are trimmed, so
            // the entry " dwg" matches the extension "dwg".
            var listRuleExt = rule.FT_Value.Replace(".", "").Split(',').ToList().ConvertAll(x => x.Trim().ToLower());
            // The first entry that matches adds the file and returns, so a rule adds a file at
            // most once. For example, the entry "sld*" matches the extension "sldprt".
            foreach (var whildcard in listRuleExt)
            {
                // A file without an extension gives an empty string here, which only a pattern
                // such as "*" matches. Null only comes from a null path.
                var fileExt = Path.GetExtension(file)?.TrimStart('.').ToLower();
                if (fileExt == null)
                    throw new InvalidOperationException();
                if (Regex.IsMatch(fileExt, WildCardToRegular(whildcard).ToLower()))
                    return AddFile(vault15, file, rule, newFileName);
            }
            return null;
        }

        /// <summary>
        /// Always adds the file. The folder and existing-file checks are left to AddFile.
        /// </summary>
        private static IEdmFile5 Always(IEdmVault15 vault15, string file, DTPRule rule, string newFileName)
        {
            return AddFile(vault15, file, rule, newFileName);
        }

        /// <summary>
        /// Checks for a conflicting vault file, adds the file to the rule's folder (creating the
        /// folder chain if it is missing), then looks the file up again to return it. Every
        /// exception, including the one CheckexistingFile throws, is turned into a failure entry,
        /// so a failing rule never stops the other rules or files.
        /// </summary>
        private static IEdmFile5 AddFile(IEdmVault15 vault, string file, DTPRule rule, string newFileName)
        {
            try
            {
                // Check Existing File
                CheckexistingFile(vault, file, rule);

                // If Path Exist
                if (PdmFolderHelper.Exists(vault, rule.Path))
                    vault.GetFolderFromPath(rule.Path).AddFile(_handle, file, newFileName, 0);
                else
                    // Create Path
                    PdmFolderHelper.CreateFolderPath(vault.RootFolder, rule.Path).AddFile(_handle, file, newFileName);

                // Builds the expected vault path from the original file name. For example, root
                // C:\Vault, rule path Parts and file D:\in\a.sldprt give C:\Vault\Parts\a.sldprt.
                // Copy passes that same name as newFileName.
                var item = vault.GetFileFromPath(Path.Combine(vault.RootFolderPath + "\\" + rule.Path, Path.GetFileName(file)), out _);
                if (item == null)
                {
                    insertedReport = false;
                    return null;
                }

                insertedReport = true;
                _successgroup.AddItem(file, _rdStandard.mcmyCAD.Traduction2("Report_SuccessTitle", "", "", "", "", "", ""), rule.Name + ": " + Path.Combine(rule.Path, newFileName));
                return item;
            }
            catch (Exception e)
            {
                // A failure entry also counts as a report, so Copy does not add a second "no rule"
                // entry for this file.
                insertedReport = true;
                _incorrectgroup.AddItem(file, _rdStandard.mcmyCAD.Traduction2("Report_FailedTitle", "", "", "", "", "", ""), rule.Name + ": " + Path.Combine(rule.Path, newFileName) + Environment.NewLine + _rdStandard.mcmyCAD.Traduction2("Report_FailedMessage", "", "", "", "", "", "") + e.Message);

                return null;
            }
        }

        /// <summary>
        /// Resolves the target folder through CreateFolderPath, which can create it, and builds the
        /// target path from the original file name. If the file exists in the vault at that path,
        /// it throws a localized message for AddFile to report. If the helper sees the file but the
        /// vault lookup returns null, the add goes ahead.
        /// </summary>
        private static bool CheckexistingFile(IEdmVault15 vault15, string file, DTPRule rule)
        {
            var pathweb = Path.Combine(PdmFolderHelper.CreateFolderPath(vault15.RootFolder, rule.Path).LocalPath, Path.GetFileName(file) ?? throw new InvalidOperationException());
            if (PdmFileHelper.Exists(vault15, pathweb))
            {
                if (vault15.GetFileFromPath(pathweb, out _) == null)
                    return true;

                throw new Exception(_SharedDragToPDM.Standard.mcmyCAD.Traduction("msg013", "", "", "", "", ""));
            }

            return true;
        }

        /// <summary>
        /// Turns a wildcard into an anchored regex: Regex.Escape protects other characters, an
        /// escaped ? becomes one character, and an escaped * becomes any run. For example, "A?-*"
        /// becomes ^A.-.*$. Callers lower this result and the text they test.
        /// </summary>
        private static string WildCardToRegular(string value)
        {
            return "^" + Regex.Escape(value).Replace("\\?", ".").Replace("\\*", ".*") + "$";
        }


    }
}
