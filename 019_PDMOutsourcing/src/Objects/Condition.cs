/*
 * Defines a filter rule that decides whether a vault file gets flagged, plus combo-box wrappers
 * that show the rule's enum choices with translated names. A VARIABLE rule resolves |token|
 * placeholders in both ConditionVariable and ConditionValue against the file and its parent
 * folder, then compares the two strings under the chosen rule. A LOCATION rule fetches the vault
 * folder by ConditionFolderId and compares its local path with the folder holding the file,
 * optionally accepting any folder below it. Match reads FileID, FileParentFolderID and FilePath
 * from the ExtFileData, so those must already be set when it is called.
 */
using EPDM.Interop.epdm;
using myPDMStandard2013.Talsaro.ePDMCore;
using myPDMStandard2013.Talsaro.ePDMCore.Library;
using System;
using System.IO;
using System.Text.RegularExpressions;

namespace PDMOutsourcing.Objects
{
    /// <summary>
    /// eAsy Condition class
    /// </summary>
    ///
    [Serializable]
    public class Condition
    {
        public string ConditionName { get; set; }

        public string ConditionDescription { get; set; }

        /// <summary>
        /// Defaults make a new condition a VARIABLE test with EQUALS until they are changed.
        /// </summary>
        public eConditionType ConditionType { get; set; } = eConditionType.VARIABLE;

        public string ConditionVariable { get; set; }

        public eConditionRule ConditionRule { get; set; } = eConditionRule.EQUALS;

        public string ConditionValue { get; set; }

        /// <summary>
        /// Within Match the folder name only feeds the error message; the lookup itself uses
        /// ConditionFolderId.
        /// </summary>
        public string ConditionFolderName { get; set; }

        public int ConditionFolderId { get; set; }

        /// <summary>
        /// When true, a LOCATION rule also matches files in any folder below the configured one,
        /// not only directly in it.
        /// </summary>
        public bool ConditionWithSubFolder { get; set; } = false;

        /// <summary>
        /// Returns false for any type not handled in the switch; exceptions from vault lookups
        /// reach the caller.
        /// </summary>
        public bool Match(ExtFileData extFileData)
        {
            bool Result = false;

            switch (ConditionType)
            {
                case eConditionType.VARIABLE:

                    // code requested a variable value
                    IEdmFile5 pFile = (IEdmFile5)Shared.PDMVault.GetObject(EdmObjectType.EdmObject_File, extFileData.FileID);
                    IEdmFolder5 pFolder = (IEdmFolder5)Shared.PDMVault.GetObject(EdmObjectType.EdmObject_Folder, extFileData.FileParentFolderID);
                    // The converter is built on the file and its parent folder so that placeholder
                    // names resolve against that file's data.
                    FieldConverter2 FieldConverterMATFieldSource = new FieldConverter2(ref pFile, ref pFolder, "@") { GetDocIFnotValueConfig = true };
                    // The pattern picks each text enclosed between two pipe characters, such as
                    // |Number|, and replaces the whole token, pipes included, with what the
                    // converter's match evaluator returns; text outside pipes stays as typed. A
                    // null ConditionVariable makes Regex.Replace throw ArgumentNullException.
                    string VariableValue = Regex.Replace(ConditionVariable, "[|]{1}([^|]*)[|]{1}", FieldConverterMATFieldSource.matchEvaluatorFunction);

                    // code requested a variable value
                    IEdmFile5 qFile = (IEdmFile5)Shared.PDMVault.GetObject(EdmObjectType.EdmObject_File, extFileData.FileID);
                    IEdmFolder5 qFolder = (IEdmFolder5)Shared.PDMVault.GetObject(EdmObjectType.EdmObject_Folder, extFileData.FileParentFolderID);
                    FieldConverter2 FieldConverterMATFieldSource1 = new FieldConverter2(ref qFile, ref qFolder, "@");
                    FieldConverterMATFieldSource1.GetDocIFnotValueConfig = true;
                    // ConditionValue goes through the same placeholder replacement, so both sides
                    // of the comparison can mix literal text and file data.
                    string DollardValue = Regex.Replace(ConditionValue, "[|]{1}([^|]*)[|]{1}", FieldConverterMATFieldSource.matchEvaluatorFunction);

                    // Comparisons are ordinal and case-sensitive: a VariableValue of 'Steel S235'
                    // CONTAINS 'S235' is true but CONTAINS 's235' is false. A rule outside the
                    // four cases leaves Result false.
                    switch (ConditionRule)
                    {
                        case eConditionRule.EQUALS:
                            Result = VariableValue == DollardValue;
                            break;

                        case eConditionRule.NOT_EQUALS:
                            Result = VariableValue != DollardValue;
                            break;

                        case eConditionRule.CONTAINS:
                            Result = VariableValue.Contains(DollardValue);
                            break;

                        case eConditionRule.NOT_CONTAINS:
                            Result = !VariableValue.Contains(DollardValue);
                            break;
                    }
                    break;

                case eConditionType.LOCATION:

                    object objFolder;
                    // If the folder cannot be fetched, the user is told which condition and folder
                    // failed, the message is logged, and the exception is rethrown so the caller
                    // stops.
                    try
                    {
                        objFolder = Shared.PDMVault.GetObject(EdmObjectType.EdmObject_Folder, ConditionFolderId);
                    }
                    catch (Exception e)
                    {
                        string errmsg = Shared.Standard.mcmyCAD.Traduction2("errMsg26", ConditionName, ConditionFolderName);
                        System.Windows.Forms.MessageBox.Show(errmsg, "PDMOutsourcing", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                        Shared.Standard.myCAD_WriteInLog(errmsg);
                        throw e;
                    }

                    IEdmFolder5 itemFolder = (IEdmFolder5)objFolder;
                    // Directory of the file on disk, compared below with the vault folder's local
                    // path.
                    string ExtFolderPath = Path.GetDirectoryName(extFileData.FilePath);

                    //Sub Folder management
                    bool CaseSubFolder = false;
                    // The walk starts at the parent of the file's folder and climbs to the root,
                    // so it only catches files strictly below the configured folder. Example:
                    // folder C:\Vault\A, file in C:\Vault\A\B; the first parent, C:\Vault\A,
                    // matches and Result is true.
                    if (ConditionWithSubFolder == true)
                    {
                        DirectoryInfo cFoldDirectoryInfo = new DirectoryInfo(itemFolder.LocalPath);
                        DirectoryInfo eFoldDirectoryInfo = new DirectoryInfo(ExtFolderPath);
                        while (eFoldDirectoryInfo.Parent != null)
                        {
                            if (eFoldDirectoryInfo.Parent.FullName == cFoldDirectoryInfo.FullName)
                            {
                                CaseSubFolder = true;
                                break;
                            }
                            else
                            {
                                eFoldDirectoryInfo = eFoldDirectoryInfo.Parent;
                            }
                        }
                        Result = CaseSubFolder;
                    }

                    // Reached when subfolders are off or the walk found nothing, so a file sitting
                    // directly in the configured folder still matches by exact, case-sensitive
                    // path equality; with folder C:\Vault\A and a file in C:\Vault\A, the two
                    // paths are equal.
                    if (CaseSubFolder == false)
                    {
                        Result = itemFolder.LocalPath == ExtFolderPath;
                    }
                    break;

                default:
                    break;
            }
            return Result;
        }

        /// <summary>
        /// Gives a label for logging: the condition name, or an empty string when no condition is
        /// set.
        /// </summary>
        public static string ConditionLog(Condition condition)
        {
            if (condition == null)
                return "";
            else
                return condition.ConditionName;
        }
    }

    public enum eConditionType
    {
        VARIABLE,

        LOCATION,
    }

    /// <summary>
    /// Wraps a condition type so a combo box can show a translated label while keeping the enum
    /// value for binding.
    /// </summary>
    public sealed class ConditionTypeComboBoxItem
    {
        public ConditionTypeComboBoxItem(eConditionType conditionType)
        {
            Value = conditionType;
        }

        /// <summary>
        /// Looks the label up through the translation service by resource key; a value with no key
        /// shows its enum name.
        /// </summary>
        public string TranslatedName
        {
            get
            {
                string LocalTranslatedName = "";

                switch (Value)
                {
                    case eConditionType.VARIABLE:
                        LocalTranslatedName = Shared.Standard.mcmyCAD.Traduction2("formConditionETypeVariable");
                        break;

                    case eConditionType.LOCATION:
                        LocalTranslatedName = Shared.Standard.mcmyCAD.Traduction2("formConditionETypeLocation");
                        break;

                    default:
                        LocalTranslatedName = Value.ToString();
                        break;
                }
                return LocalTranslatedName;
            }
        }

        public eConditionType Value { get; private set; }
    }

    public enum eConditionRule
    {
        EQUALS,

        NOT_EQUALS,

        CONTAINS,

        NOT_CONTAINS,
    }

    /// <summary>
    /// Same pattern as the type wrapper, applied to the comparison rules.
    /// </summary>
    public sealed class ConditionRuleComboBoxItem
    {
        public ConditionRuleComboBoxItem(eConditionRule conditionRule)
        {
            Value = conditionRule;
        }

        public string TranslatedName
        {
            get
            {
                string LocalTranslatedName = "";

                switch (Value)
                {
                    case eConditionRule.EQUALS:
                        LocalTranslatedName = Shared.Standard.mcmyCAD.Traduction2("formConditionERuleEquals");
                        break;

                    case eConditionRule.NOT_EQUALS:
                        LocalTranslatedName = Shared.Standard.mcmyCAD.Traduction2("formConditionERuleNotEquals");
                        break;

                    case eConditionRule.CONTAINS:
                        LocalTranslatedName = Shared.Standard.mcmyCAD.Traduction2("formConditionERuleContains");
                        break;

                    case eConditionRule.NOT_CONTAINS:
                        LocalTranslatedName = Shared.Standard.mcmyCAD.Traduction2("formConditionERuleNotContains");
                        break;

                    default:
                        LocalTranslatedName = Value.ToString();
                        break;
                }
                return LocalTranslatedName;
            }
        }

        public eConditionRule Value { get; private set; }
    }
}
