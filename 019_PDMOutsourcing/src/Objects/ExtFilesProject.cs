/*
 * Describes one outsourcing export: a list of file records, the option data that holds the name
 * and path templates, and the target path with its export type. The per-type counts are recomputed
 * on each read from the records' FileType. The evaluated name and path load the first record's
 * file and parent folder from the vault and build a FieldConverter2 from them. They then replace
 * every pipe-delimited token in the template through its match evaluator. Both return an empty
 * string until OptionData is set and at least one record exists.
 */
using EPDM.Interop.epdm;
using myPDMStandard2013;
using myPDMStandard2013.Talsaro.ePDMCore.Library;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;

namespace PDMOutsourcing.Objects
{
    [Serializable]
    public sealed class ExtFilesProject
    {
        #region "Properties"

        /// <summary>
        /// Scans ExtFileDatas on every read rather than caching, so the count follows any change to
        /// the list.
        /// </summary>
        public int NbrAsmFiles => ExtFileDatas.Count(files => files.FileType == (int)eFileType.SLDASM);

        public int NbrPrtFiles => ExtFileDatas.Count(files => files.FileType == (int)eFileType.SLDPRT);

        public int NbrDrwFiles => ExtFileDatas.Count(files => files.FileType == (int)eFileType.SLDDRW);

        public int NbrOtherFiles => ExtFileDatas.Count(files => files.FileType == (int)eFileType.Other);

        public string FileOrFolderNameEvaluated
        {
            get
            {
                if (OptionData != null && ExtFileDatas.Count > 0)
                {
                    IEdmFile5 pFile = (IEdmFile5)Shared.PDMVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_File, ExtFileDatas[0].FileID);
                    IEdmFolder5 pFolder = (IEdmFolder5)Shared.PDMVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_Folder, ExtFileDatas[0].FileParentFolderID);
                    FieldConverter2 FieldConverterMATFieldSource = new FieldConverter2(ref pFile, ref pFolder, "@") { GetDocIFnotValueConfig = true };
                    // The pattern matches a pipe, a run of non-pipe characters and a closing pipe,
                    // so "Out_|A|_|B|" gives two matches, each replaced by the evaluator's result;
                    // text outside pipes is kept.
                    return Regex.Replace(OptionData?.CfnFolderZipFileName, "[|]{1}([^|]*)[|]{1}", FieldConverterMATFieldSource.matchEvaluatorFunction);
                }

                return "";
            }
        }

        public string FileOrFolderPathEvaluated
        {
            get
            {
                if (OptionData != null && ExtFileDatas.Count > 0)
                {
                    // Environment variables are expanded first, then special folders are replaced,
                    // and only then are pipe tokens evaluated, so inserted token values are not
                    // expanded.
                    string tempLocalFolderZipFilePathTxt = clIO.ReplaceSpecialFolderToPath(Environment.ExpandEnvironmentVariables(OptionData?.CfnFolderZipFilePath));

                    IEdmFile5 pFile = (IEdmFile5)Shared.PDMVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_File, ExtFileDatas[0].FileID);
                    IEdmFolder5 pFolder = (IEdmFolder5)Shared.PDMVault.GetObject(EPDM.Interop.epdm.EdmObjectType.EdmObject_Folder, ExtFileDatas[0].FileParentFolderID);
                    FieldConverter2 FieldConverterMATFieldSource = new FieldConverter2(ref pFile, ref pFolder, "@") { GetDocIFnotValueConfig = true };

                    string EvaluatedPath = Regex.Replace(tempLocalFolderZipFilePathTxt, "[|]{1}([^|]*)[|]{1}", FieldConverterMATFieldSource.matchEvaluatorFunction);
                    // Removes one trailing separator, for example "C:\Out\" becomes "C:\Out". An
                    // empty evaluated path is returned as it is.
                    if (EvaluatedPath.Length > 0 && EvaluatedPath[EvaluatedPath.Length - 1] == Path.DirectorySeparatorChar) EvaluatedPath = EvaluatedPath.Remove(EvaluatedPath.Length - 1);
                    return EvaluatedPath;
                }

                return "";
            }
        }

        public List<ExtFileData> ExtFileDatas { get; set; }

        public OutsourcingOptionData OptionData { get; set; }

        public string ExternalisationPath { get; set; }

        public string ExternalisationFullPathEvaluated
        {
            get
            {
                string Result = "";
                // FileExportType is stored as an int; a value matching neither Flat nor Zip falls
                // to default and adds no suffix.
                switch ((eFileExportType)FileExportType)
                {
                    case eFileExportType.Flat:
                        // Adds a separator only when one is missing: "C:\Out" becomes "C:\Out\",
                        // while "C:\Out\" is left as it is.
                        if (!String.IsNullOrEmpty(ExternalisationPath) && ExternalisationPath[ExternalisationPath.Length - 1] != Path.DirectorySeparatorChar)
                        {
                            Result = Path.DirectorySeparatorChar.ToString();
                        }
                        break;

                    case eFileExportType.Zip:
                        // The path is treated as a file name stem, so "C:\Out\Pack" becomes
                        // "C:\Out\Pack.zip".
                        Result = ".zip";
                        break;

                    default:
                        break;
                }
                if (!String.IsNullOrEmpty(ExternalisationPath))
                {
                    return ExternalisationPath + Result;
                }
                return "";
            }
        }

        public int FileExportType { get; set; }

        public bool IncludeBOM { get; set; }

        #endregion "Properties"
    }
}
