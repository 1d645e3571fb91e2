/*
 * Publishes vault files to a SharePoint document library or to a 3D viewer service, and records
 * each file's outcome in its ePDMFile Status and Comment. The constructor stores the vault and
 * Standard both in instance fields and in PublishShared. It then loads the configuration that both
 * process methods read through TaskOptions.Configuration. The SharePoint path connects, resolves
 * each file's local path in FindFiles, uploads it to a folder built from a template, and maps
 * vault variables onto list columns. The viewer path zips each part or assembly with its
 * references, uploads it, creates or updates a player, and keeps "playerid:pubcode:documentId" in
 * a vault dictionary keyed by file ID. Templates hold |token| markers that FieldConverter2's
 * matchEvaluatorFunction replaces.
 */
using EPDM.Interop.epdm;
using Microsoft.SharePoint.Client;
using myPDMSWManager.myPDMSolidWorks;
using myPDMShared;
using myPDMStandard2013;
using myPDMStandard2013.Talsaro.ePDMCore.Library;
using Newtonsoft.Json.Linq;
using Publish.Client;
using RestSharp;
using SolidWorks.Interop.sldworks;
using SolidWorks.Interop.swconst;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Runtime.InteropServices;
using System.Runtime.Serialization.Formatters.Binary;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using System.Xml;
using Publish.Properties;

namespace Publish
{
    public partial class PublishAction
    {
        #region const options

        /// <summary>
        /// Upper bound in bytes on the packed zip. An archive strictly larger than 512,000,000
        /// bytes (about 488 MiB) is rejected before upload.
        /// </summary>
        private const int DATAKIT_MAX_FILE_SIZE = 512000000;
        /// <summary>
        /// Passed as the toggle identifier to Get/SetUserPreferenceToggle in ReduceFileSize. The
        /// next constant is passed to the double-valued preference calls there.
        /// </summary>
        private const int LIGHTWEIGHT_COMPONENTS_TOGGLE = 158;
        private const int PICK_APERTURE_PREFERENCE = 32;

        /// <summary>
        /// Source of logging (myCAD_WriteInLog) and of translated messages (mcmyCAD.Traduction2
        /// with a key and arguments). Every method in this class uses it.
        /// </summary>
        private Standard myPDMStandard;
        private EdmVault5 edmvault;

        public const string RD_PASSWORD = "<RD_PASSWORD>";
        public const string PRODUCT_NAME = "Publish";

        #endregion

        /// <summary>
        /// Both process methods and the template helpers read TaskOptions.Configuration directly,
        /// so they depend on the constructor having loaded it.
        /// </summary>
        public PublishConfigurationManagement<PublishConfigData> TaskOptions;

        /// <summary>
        /// Loading errors are logged rather than thrown. A caller learns whether loading worked
        /// only through TaskOptions.IsLoaded and the log.
        /// </summary>
        public PublishAction(string serializedSetting, EdmVault5 _edmvault, Standard _myPDMStandard)
        {
            try
            {
                // The same vault and Standard are placed in the PublishShared statics, so the
                // PublishShared helpers called later use the same session as this instance.
                PublishShared.PDMVault = _edmvault;
                edmvault = _edmvault;

                PublishShared.Standard = _myPDMStandard;
                myPDMStandard = _myPDMStandard;
                TaskOptions = new PublishConfigurationManagement<PublishConfigData>();
                // Parses the serialized settings into TaskOptions.Configuration. IsLoaded reports
                // whether this worked and selects the log message below.
                TaskOptions.LoadConfigurationFromConfigString(serializedSetting);


            }
            catch (Exception e)
            {
                myPDMStandard.myCAD_WriteInLog(e.Message);
                // An empty log line is written after messages throughout this class to separate
                // entries in the log.
                myPDMStandard.myCAD_WriteInLog("");
            }

            // A failed load only writes a log entry. The object is still returned to the caller.
            if (!TaskOptions.IsLoaded)
            {
                myPDMStandard.myCAD_WriteInLog(_myPDMStandard.mcmyCAD.Traduction2("Publish.LoadingError"));
                return;
            }
            myPDMStandard.myCAD_WriteInLog(_myPDMStandard.mcmyCAD.Traduction2("Publish.Loading"));
            myPDMStandard.myCAD_WriteInLog("");
        }

        #region process publish action
        /// <summary>
        /// The connection is checked before any file is looked at; if it fails the method returns
        /// false without touching any file status. Each file found then gets Error first and is
        /// switched to Ok at the bottom of the loop only when nothing failed. The method returns
        /// false if any file failed.
        /// </summary>
        public bool ProcessPublishSPAction(ref List<ePDMFile> _lstePDMFile)
        {
            // Stays true only when every file reaches the end of the loop with localIsOk still
            // true.
            bool result = true;
            // Holds files whose upload call succeeded, even when mapping or URL saving failed
            // afterwards. It feeds only the final "n of total" summary.
            List<PublishFile> listeFileUploaded = new List<PublishFile>();

            // Shown as nChecking + 1 in the progress message. It is increased at the bottom of the
            // loop body and never goes past the file count.
            int nChecking = 0;

            // Declared outside the try so the upload loop can use it. It targets the configured
            // root site and is reused for every file.
            ClientContext rootclientContext = null;

            // The token is awaited synchronously with GetAwaiter().GetResult(), so this method
            // blocks until authentication completes. The first context exists only to prove the
            // connection works. Uploads go through the root-site context created afterwards.
            try
            {

                // Gets access token
                var accessToken = PublishShared.GetAccessToken(TaskOptions.Configuration.AppId,
                    TaskOptions.Configuration.CertificateThumbprint, TaskOptions.Configuration.SharePointURL,
                    TaskOptions.Configuration.TenantId).GetAwaiter().GetResult();

                // Gets a sharepoint context
                var clientContext = PublishShared.GetSharePointContextWithToken(accessToken,
                    TaskOptions.Configuration.SharePointURL, "");

                // Get current site information
                Site site = clientContext.Site; //must be same as API user context
                // Load plus ExecuteQuery forces a real server round trip. A bad token, tenant or
                // URL therefore fails here rather than on the first upload.
                clientContext.Load(site);
                clientContext.ExecuteQuery();

                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("Publish.ucPublishOption.SuccessConnectionSharepoint"));
                myPDMStandard.myCAD_WriteInLog("");

                // Get a context with the root site specified
                rootclientContext = PublishShared.GetSharePointContextWithToken(accessToken,
                    TaskOptions.Configuration.SharePointURL, TaskOptions.Configuration.RootSPSite);

            }
            catch (Exception e)
            {
                // Any failure while getting the token, building a context or loading the site ends
                // the whole action with false before files are searched. The inner exception is
                // logged separately when present.
                string errMsg =
                    myPDMStandard.mcmyCAD.Traduction2("Publish.ucPublishOption.ErrorConnectionSharepoint", e.Message);
                myPDMStandard.myCAD_WriteInLog(errMsg);

                if (e.InnerException != null)
                    myPDMStandard.mcmyCAD.myCAD_WriteErrInLog(e.InnerException);

                return false;

            }

            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("Publish.PublishType", PublishType.SharePoint.ToString()));
            myPDMStandard.myCAD_WriteInLog("");

            // Find all files
            PublishFile[] filesToCheck = FindFiles(_lstePDMFile);

            // By this point FindFiles has set either LocalFilePath or HasError with ErrorMsg on
            // each entry. These outcomes are reported per file inside the loop.
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("Publish.NbrFilesFound", filesToCheck.Length.ToString()));
            myPDMStandard.myCAD_WriteInLog("");

            // Each iteration ends either through a continue, which leaves Status as Error, or at
            // the bottom block, which sets Ok when localIsOk is still true.
            foreach (PublishFile fileToUpload in filesToCheck)
            {
                // Cleared by any failure after the upload step, so the bottom block does not reset
                // Status to Ok.
                bool localIsOk = true;
                // Before uploading statue task propertie file sets to ERROR by default
                fileToUpload.PDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error;

                // Saving operation message in log
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("Publish.NbrFileUploaded",
                    (nChecking + 1).ToString(), filesToCheck.Length.ToString(), Path.GetFileNameWithoutExtension(fileToUpload.PDMFile.Name)));
                myPDMStandard.myCAD_WriteInLog("");

                // If user does not have file properties to store in PDM, operation is skipped
                if (fileToUpload.HasError)
                {
                    // HasError is set by GetFileBySourceFile when the source folder or file was
                    // not found. Its message becomes the file's Comment.
                    myPDMStandard.myCAD_WriteInLog(fileToUpload.ErrorMsg);
                    fileToUpload.PDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error;
                    fileToUpload.PDMFile.Comment = fileToUpload.ErrorMsg;
                    localIsOk = false;
                    result = false;
                    continue;
                }

                // Covers both an empty path and a path that is not on disk, for example a vault
                // local path whose copy was never fetched.
                if (string.IsNullOrEmpty(fileToUpload.LocalFilePath) || !System.IO.File.Exists(fileToUpload.LocalFilePath))
                {
                    string errMsg = myPDMStandard.mcmyCAD.Traduction2("Publish.FileNotCheckoutInPDM");
                    myPDMStandard.myCAD_WriteInLog(errMsg);
                    fileToUpload.PDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error;
                    fileToUpload.PDMFile.Comment = errMsg;
                    // localIsOk is not cleared here, but the continue skips the final block, so
                    // the file stays Error. The overall result is set to false for this case.
                    result = false;
                    continue;
                }

                try
                {
                    // FromDecodedUrl takes the configured path as plain text, so characters such
                    // as # or % in folder names are not treated as URL escapes. The root folder is
                    // resolved again for every file.
                    ResourcePath rootResourcePath = ResourcePath.FromDecodedUrl(TaskOptions.Configuration.RootSPFolderPath);
                    Folder RootSPFolder = rootclientContext.Web.GetFolderByServerRelativePath(rootResourcePath);

                    try
                    {
                        // Loads the sub-folders, name and both path forms needed later to build
                        // upload URLs. ExecuteQuery throws when the folder does not exist, and the
                        // catch turns that into a per-file error so the next file tries again.
                        rootclientContext.Load(RootSPFolder,
                            k => k.Folders,
                            t => t.Name,
                            f => f.ServerRelativePath,
                            p => p.ServerRelativeUrl);
                        rootclientContext.ExecuteQuery();
                    }
                    catch (Exception exception)
                    {
                        string errMsg = myPDMStandard.mcmyCAD.Traduction2("Publish.ErrMsgFolderNotFound", Path.GetFileName(fileToUpload.LocalFilePath),
                            TaskOptions.Configuration.RootSPFolderPath);
                        myPDMStandard.myCAD_WriteInLog(errMsg);
                        myPDMStandard.myCAD_WriteErrInLog(exception);
                        myPDMStandard.myCAD_WriteInLog("");
                        fileToUpload.PDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error;
                        fileToUpload.PDMFile.Comment = errMsg;
                        result = false;
                        continue;
                    }

                    // Returns either RootSPFolder or the deepest sub-folder built from the
                    // custom-location template. It also fills CustomFileNameEvaluated, so it must
                    // run before the file name is chosen below.
                    Folder customFolder = GetFolderCustomLocationAndFileName(rootclientContext, fileToUpload, RootSPFolder);

                    // Get the file name in case the name contains special char (#%&{}\<>*?/$!:'@+|`=)
                    string fileName = Path.GetFileNameWithoutExtension(fileToUpload.LocalFilePath).Split('.')[0];

                    // Check if filename have been overriden by the user
                    if (!string.IsNullOrWhiteSpace(fileToUpload.CustomFileNameEvaluated))
                    {
                        // The default name is the text before the first dot of the name without
                        // extension. For example, "PART.A.SLDPRT" gives "PART.A" and then "PART".
                        // A non-blank evaluated custom name replaces it, and the local file's
                        // extension is always appended.
                        fileName = fileToUpload.CustomFileNameEvaluated;
                        myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2(
                            "Publish.FileRename",
                            Path.GetFileName(fileToUpload.LocalFilePath),
                            fileName + Path.GetExtension(fileToUpload.LocalFilePath)
                        ));

                        myPDMStandard.myCAD_WriteInLog("");
                    }

                    // The whole file is read into memory. Overwrite set to true replaces an
                    // existing file at the same URL. The URL is the folder's server-relative URL,
                    // '/', the name and the extension, for example "/sites/a/Docs" + "/" + "PART"
                    // + ".SLDPRT".
                    var createInfo = new FileCreationInformation
                    {
                        ContentStream = new MemoryStream(System.IO.File.ReadAllBytes(fileToUpload.LocalFilePath)),
                        Overwrite = true,
                        Url = customFolder.ServerRelativeUrl + Path.AltDirectorySeparatorChar + fileName + Path.GetExtension(fileToUpload.LocalFilePath)
                    };

                    // Files.Add only queues the upload. ExecuteQuery sends the content and loads
                    // ListItemAllFields, which MappingCustomVariablePDMSharepoint needs, together
                    // with ServerRelativeUrl.
                    Microsoft.SharePoint.Client.File fileUploaded = customFolder.Files.Add(createInfo);
                    rootclientContext.Load(fileUploaded, k => k.ListItemAllFields, t => t.ServerRelativeUrl);
                    rootclientContext.ExecuteQuery();

                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("Publish.UploadSuccess",
                        Path.GetFileName(fileToUpload.LocalFilePath),TaskOptions.Configuration.RootSPFolderPath));
                    myPDMStandard.myCAD_WriteInLog("");

                    // Adding file to the list of uploaded file for further operations
                    listeFileUploaded.Add(fileToUpload);

                    #region File properties operations
                    // Mapping variable
                    if (!MappingCustomVariablePDMSharepoint(fileToUpload, fileUploaded, rootclientContext))
                    {
                        // A mapping failure does not stop URL saving below.
                        // MappingCustomVariablePDMSharepoint has already written the error into
                        // Comment.
                        fileToUpload.PDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error;
                        localIsOk = false;
                    }

                    // Save file URL in PDM
                    myPDMStandard.myCAD_WriteInLog("");
                    // The URL stored is the absolute URL of the folder, not of the file. A
                    // SharePointURL ending in '/' loses that slash. createInfo.Url
                    // "/sites/a/Docs/PART.SLDPRT" gives directory "\sites\a\Docs", which becomes
                    // "/sites/a/Docs" and is appended to the site URL.
                    if (TaskOptions.Configuration.SaveFileURL)
                    {
                        ((IEdmUserMgr5)edmvault).GetLoggedInUser();

                        
                        string absoluteSharePointPath = TaskOptions.Configuration.SharePointURL;
                        if (absoluteSharePointPath[absoluteSharePointPath.Length - 1] == Path.AltDirectorySeparatorChar)
                        {
                            absoluteSharePointPath = absoluteSharePointPath.TrimEnd('/');
                        }
                        string relativeSharePointPath = Path.GetDirectoryName(createInfo.Url).Replace(
                            Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar);
                        string url = absoluteSharePointPath + relativeSharePointPath;
                        
                        IEdmEnumeratorVariable5 oVar = null;
                        // The variable enumerator writes card variables for this file. Each SetVar
                        // below is followed by Flush so the value is committed for that
                        // configuration.
                        oVar = fileToUpload.PDMFile.File.GetEnumeratorVariable("");

                        // Get configurations in PDM and set the Variable to the URL for each one
                        EdmStrLst5 cfgList = null; 
                        object oValue = null;
                        IEdmFile6 oFile6 = fileToUpload.PDMFile.File;

                        // Returns the configuration names of the file. oValue is passed by
                        // reference here, so it is set to the URL again before each SetVar, which
                        // also takes it by reference.
                        cfgList = oFile6.GetConfigurations(ref oValue);
                        IEdmPos5 cfgPos = null;
                        cfgPos = cfgList.GetHeadPosition();
                        string edmValue = null;
                        // Writes the same URL into the configured variable once for every
                        // configuration name in the list.
                        while (cfgPos.IsNull == false)
                        {
                            edmValue = cfgList.GetNext(cfgPos);
                            oValue = url;
                            oVar.SetVar(TaskOptions.Configuration.SaveFileURLVariableName, edmValue, ref oValue, false);
                            oVar.Flush();
                        }
                        string message = myPDMStandard.mcmyCAD.Traduction2("Publish.AddUrlInVariable",
                            TaskOptions.Configuration.SaveFileURLVariableName, url);
                        myPDMStandard.myCAD_WriteInLog(message);
                    }

                    #endregion
                }
                catch (Exception e)
                {
                    // The translated log line carries only the outer message. The Comment gets the
                    // outer message with the inner exception's message appended, and the inner
                    // exception is also logged in full.
                    string errMsg = e.Message;
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("Publish.ErroMsgUploadFile",
                        Path.GetFileNameWithoutExtension(fileToUpload.PDMFile.Name), e.Message));

                    if (e.InnerException != null)
                    {
                        errMsg += e.InnerException.Message;
                        myPDMStandard.mcmyCAD.myCAD_WriteErrInLog(e.InnerException);
                    }

                    fileToUpload.PDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error;
                    fileToUpload.PDMFile.Comment = errMsg;
                    localIsOk = false;
                }
                myPDMStandard.myCAD_WriteInLog("");

                // Keeps the progress counter from passing the total number of files.
                if(nChecking < filesToCheck.Length)
                 nChecking += 1;

                // The only place Status becomes Ok and Comment is cleared. Reaching here with
                // localIsOk false marks the whole action as failed.
                if (localIsOk)
                {
                    fileToUpload.PDMFile.Status = clPDM.StatusTaskPropertiesFiles.Ok;
                    fileToUpload.PDMFile.Comment = "";
                }
                else
                    result = false;
            }
            myPDMStandard.myCAD_WriteInLog("----------------------------------------------------------------------------");
            myPDMStandard.myCAD_WriteInLog("");

            // Counts uploaded files against all files found. A file counted here may still have
            // Error status because of mapping or URL saving.
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("Publish.SuccessfulUploadNbr", listeFileUploaded.Count.ToString(), filesToCheck.Length.ToString()));

            return result;
        }

        /// <summary>
        /// With a blank CfnSharePointCustomLocation the file goes to the root folder and
        /// CustomFileNameEvaluated is left untouched. Otherwise the evaluated template is split:
        /// the last segment becomes the file name and the directory part becomes a sub-path under
        /// the root. For example, tokens that evaluate to "P1\1234" give folder "P1" and name
        /// "1234".
        /// </summary>
        private Folder GetFolderCustomLocationAndFileName(ClientContext clientContext, PublishFile fileToUpload, Folder RootSPFolder)
        {
            if(string.IsNullOrWhiteSpace(TaskOptions.Configuration?.CfnSharePointCustomLocation))
                return RootSPFolder;


            // Fresh file and folder objects are fetched from the vault by ID, because
            // FieldConverter2 takes both by reference.
            IEdmFile5 fileDM = (IEdmFile5)edmvault.GetObject(EdmObjectType.EdmObject_File, fileToUpload.PDMFile.File.ID);
            IEdmFolder5 folder = (IEdmFolder5) edmvault.GetObject(EdmObjectType.EdmObject_Folder,
                fileToUpload.PDMFile.ParentFolder.ID);

            FieldConverter2 converter = new FieldConverter2(ref fileDM, ref folder, "@");
            converter.GetDocIFnotValueConfig = true;

            // The pattern matches one pipe-delimited token with no pipe inside, such as
            // "|Number|". Each match is replaced by the evaluator's result; text outside tokens
            // and a lone unmatched pipe are kept as written.
            string output = Regex.Replace(TaskOptions.Configuration?.CfnSharePointCustomLocation, @"[|]{1}([^|]*)[|]{1}",  converter.matchEvaluatorFunction);
            
            string directoryName = Path.GetDirectoryName(output);

            // Set even when the template has no directory part, so a template such as "|Number|"
            // renames the file while keeping it in the root folder.
            fileToUpload.CustomFileNameEvaluated = Path.GetFileName(output);

            if(string.IsNullOrWhiteSpace(directoryName))
                return RootSPFolder;



            // Retreive or create folder path if not exists
            PublishShared.CreateSPFoldersFromPath(myPDMStandard, clientContext, RootSPFolder, directoryName, out Folder[] folders, out string errMsg);

            // The last folder in the array is the deepest one on the path, and that is where the
            // file is uploaded. An empty array gives null; using it in the caller throws, and the
            // per-file catch there records the error.
            return folders.LastOrDefault();
        }

        /// <summary>
        /// Returns one PublishFile per input entry, in input order, and drops none of them.
        /// FindFileBySourceFile selects between template-built source files and the vault file's
        /// own local copy.
        /// </summary>
        public PublishFile[] FindFiles(List<ePDMFile> _lstePDMFile)
        {
            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("Publish.FindingFiles"));
            myPDMStandard.myCAD_WriteInLog("");

            List<PublishFile> result = new List<PublishFile>();

            foreach (ePDMFile _ePDMFile in _lstePDMFile)
            {
                PublishFile currentPublishFile = new PublishFile(_ePDMFile);
                if (TaskOptions.Configuration.FindFileBySourceFile)
                {
                    // The boolean result is not used. Success or failure is carried by HasError,
                    // ErrorMsg and LocalFilePath on the PublishFile.
                    GetFileBySourceFile(ref currentPublishFile);
                }
                else
                {
                    // Fetches the latest copy unless the current user has the file checked out on
                    // this machine. The local path is then taken for the parent folder. This
                    // branch never sets HasError, so a missing file is caught by the existence
                    // check in the upload loop.
                    GetEDMFileLocalCopy(currentPublishFile.PDMFile.File);
                    currentPublishFile.LocalFilePath = currentPublishFile.PDMFile.File.GetLocalPath(currentPublishFile.PDMFile.ParentFolder.ID);
                    
                }
                result.Add(currentPublishFile);
            }
            return result.ToArray();
        }
 
        /// <summary>
        /// Builds a source file name and folder from two configured templates, using the variables
        /// of the vault file. On failure it sets HasError and ErrorMsg and returns false. On
        /// success it sets LocalFilePath and returns true.
        /// </summary>
        public bool GetFileBySourceFile(ref PublishFile publishFile)
        {
            string sourceFileName = "";
            string sourceFolderPath = "";

            IEdmFile5 fileDM = (IEdmFile5)edmvault.GetObject(EdmObjectType.EdmObject_File, publishFile.PDMFile.File.ID);
            IEdmFolder5 folder = (IEdmFolder5)edmvault.GetObject(EdmObjectType.EdmObject_Folder, publishFile.PDMFile.ParentFolder.ID);

            FieldConverter2 converter = new FieldConverter2(ref fileDM, ref folder, "@");
            converter.GetDocIFnotValueConfig = true;

            sourceFileName = Regex.Replace(TaskOptions.Configuration?.CfnSourceFileName, @"[|]{1}([^|]*)[|]{1}", converter.matchEvaluatorFunction);

            sourceFolderPath = Regex.Replace(TaskOptions.Configuration?.CfnSourceFileLocation, @"[|]{1}([^|]*)[|]{1}", converter.matchEvaluatorFunction);

            string filePath = Path.Combine(sourceFolderPath, sourceFileName);

            // A missing folder records the error without returning, so the checks below still run
            // and can overwrite ErrorMsg with their own message.
            if (!Directory.Exists(sourceFolderPath))
            {
                string errMsg = string.Format("Impossible de localiser le fichier {0} : le dossier {1} n'existe pas.", sourceFileName, sourceFolderPath);
                myPDMStandard.myCAD_WriteInLog(errMsg);
                publishFile.HasError = true;
                publishFile.ErrorMsg = errMsg;
            }

            // Case-insensitive substring test against the vault root. For example, root "C:\Vault"
            // matches "c:\vault\P1\a.sldprt". A path inside the vault must resolve to a vault
            // file, and that file's local copy is fetched before the disk check below.
            if (filePath.ToLower().Contains(edmvault.RootFolderPath.ToLower())) 
            {
                IEdmFile5 fileEPDM = ((IEdmVault7)edmvault).GetFileFromPath(Path.Combine(sourceFolderPath, sourceFileName), out IEdmFolder5 _);

                if (fileEPDM == null)
                {
                    string errMsg = string.Format("Impossible de localiser le fichier {0} : le fichier est introuvable dans le dossier {1}.", sourceFileName, sourceFolderPath);
                    myPDMStandard.myCAD_WriteInLog(errMsg);
                    publishFile.HasError = true;
                    publishFile.ErrorMsg = errMsg;
                    return false;
                }

                GetEDMFileLocalCopy(fileEPDM);

                // The resolved vault file is kept on the PublishFile next to the local path.
                publishFile.FindFileBySourceFileIedmFile = fileEPDM;
            }

            // Applies to paths both inside and outside the vault. A vault path whose copy was not
            // placed on disk fails here.
            if (!System.IO.File.Exists(filePath))
            {
                string errMsg = string.Format("Impossible de localiser le fichier {0} : le fichier est introuvable dans le dossier {1}.", sourceFileName, sourceFolderPath);
                myPDMStandard.myCAD_WriteInLog(errMsg);
                publishFile.HasError = true;
                publishFile.ErrorMsg = errMsg;
                return false;
            }

            publishFile.LocalFilePath = filePath;
            
            return true;
        }



        /// <summary>
        /// Mapping variable of PDM to SharePoint.
        /// SharePoint columns are creates if not exists
        /// </summary>
        /// <param name="fileToUpload"></param>
        /// <param name="fileUploaded"></param>
        /// <param name="clientContext"></param>
        /// <returns></returns>
        private bool MappingCustomVariablePDMSharepoint(PublishFile fileToUpload, Microsoft.SharePoint.Client.File fileUploaded, ClientContext clientContext)
        {
            // Each mapping is handled on its own: one failure sets result to false and writes
            // Status and Comment, but the remaining mappings are still processed. The outer catch
            // covers loading the list item and its fields.
            bool result = true;

            var msg = myPDMStandard.mcmyCAD.Traduction2("Publish.MappingVariables", Path.GetFileNameWithoutExtension(fileToUpload.LocalFilePath));
            myPDMStandard.myCAD_WriteInLog(msg);

            // Uses the vault objects already held by the PublishFile, unlike the other template
            // helpers, which fetch fresh objects by ID.
            IEdmFile5 fileDM = fileToUpload.PDMFile.File;
            IEdmFolder5 folder = fileToUpload.PDMFile.ParentFolder;

            FieldConverter2 converter = new FieldConverter2(ref fileDM, ref folder, "@");
            converter.GetDocIFnotValueConfig= true;

            try
            {
                // Retrieve listefile Item fields.
                ListItem listItem = fileUploaded.ListItemAllFields;
                // The item and its list's field collection are loaded in a single ExecuteQuery
                // round trip before any field is read or added.
                FieldCollection fieldColl = listItem.ParentList.Fields;

                clientContext.Load(listItem);
                clientContext.Load(fieldColl);
                clientContext.ExecuteQuery();

                // Updating variables
                foreach (Tuple<string, string> mappingVariable in TaskOptions.Configuration.MappingVariables)
                {
                    try
                    {
                        // Item1 is the column name as configured and Item2 is a value template.
                        // For example, Item2 "|Description|" becomes the evaluated text, and plain
                        // text in Item2 is written as it is.
                        string value = Regex.Replace(mappingVariable.Item2, @"[|]{1}([^|]*)[|]{1}", converter.matchEvaluatorFunction);


                        // Check if the custom variable exists in the designated file list
                        string propertyValue = PublishShared.ContainsField(listItem.ParentList, mappingVariable.Item1);

                        
                        // Creating coluumn if not exists
                        if (string.IsNullOrWhiteSpace(propertyValue))
                        {
                            // Check if it contains special characters 
                            propertyValue = PublishShared.RemoveSpecialCharacters(mappingVariable.Item1);

                            // Creating field xml schematic
                            string xmlfield = "<Field Type='Text' DisplayName='" + propertyValue + "' Name='" + propertyValue + "' InternalName='" + propertyValue + "' />";
                            // When no matching column was found, a Text column is created. Its
                            // internal name comes from the sanitized name, and its Title is then
                            // set back to the configured name so the list shows the original text.
                            // The column is added to the default view and the default content
                            // type.
                            Field newField = fieldColl.AddFieldAsXml(xmlfield, true, AddFieldOptions.AddToDefaultContentType);
                            newField.Title = mappingVariable.Item1;
                            clientContext.Load(fieldColl);
                            newField.Update();
                            // The column must exist on the server before the item value below is
                            // written to it by internal name.
                            clientContext.ExecuteQuery();

                            string msgAdd = myPDMStandard.mcmyCAD.Traduction2("Publish.MappingVariablesAddField", mappingVariable.Item1);
                            myPDMStandard.myCAD_WriteInLog(msgAdd);
                            
                        }

                        // The value is written under the internal name returned by ContainsField
                        // or built by sanitizing. Update and ExecuteQuery run once per mapping, so
                        // a failing column does not undo columns already written.
                        listItem[propertyValue] = value;
                        listItem.Update();
                        clientContext.ExecuteQuery();
                        
                        string msgSuccess = $" - {mappingVariable.Item1} => {value}";
                        myPDMStandard.myCAD_WriteInLog(msgSuccess);

                    }
                    catch (Exception ex)
                    {
                        // Comment is overwritten by each failing mapping, so it keeps only the
                        // last error.
                        string msgerr = myPDMStandard.mcmyCAD.Traduction2("Publish.MappingVariablesError", mappingVariable.Item1, ex.Message);
                        myPDMStandard.myCAD_WriteInLog(msgerr);
                        myPDMStandard.myCAD_WriteInLog("");

                        fileToUpload.PDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error;
                        fileToUpload.PDMFile.Comment = ex.Message;
                        result = false;
                    }
                }
            }
            catch (Exception e)
            {
                // Reached when the item or field collection cannot be loaded. No mapping is then
                // applied.
                string msgerr = myPDMStandard.mcmyCAD.Traduction2("Publish.MappingVariablesErrorField", e.Message);
                
                myPDMStandard.myCAD_WriteInLog("");
                myPDMStandard.myCAD_WriteInLog(msgerr);
                myPDMStandard.myCAD_WriteInLog("");

                fileToUpload.PDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error;
                fileToUpload.PDMFile.Comment = e.Message;
                result = false;
            }
            return result;
        }
        #endregion

        #region process publish m3dv action

        /// <summary>
        /// Returns false without touching file statuses when the settings XML is missing or the
        /// action is disabled. For each enabled file it zips the file with its references, checks
        /// the size, uploads the archive, creates or updates a player, stores the player data and
        /// can write the viewer URL back into the vault. Any per-file failure sets that file to
        /// Error and makes the method return false.
        /// </summary>
        public bool ProcessPublishM3DVAction(List<ePDMFile> _lstePDMFile)
        {
            IEdmVault11 vault11 = (IEdmVault11)edmvault;
            // The vault dictionary maps a file ID to "playerid:pubcode:documentId". Its content
            // decides below whether a player is created or updated.
            m3dvDataDictionary = new DictionaryManagement(ref vault11, "myPDMtools_PublishDatas", true);
            // The wrapper is used here to find the document type from a file name.
            myPDMSWManager.myPDMSolidWorks.SolidWorks solidWorksApplication = new myPDMSWManager.myPDMSolidWorks.SolidWorks(RD_PASSWORD, null, "");

            bool returnResult = true;

            XmlDocument doc = PublishShared.GetXMLSettings("XMLVersion.xml");
            if (doc == null)
                return false;

            // Reads Enabled from the first Publish-my3DViewer element. A missing element gives
            // "false". The text must be something bool.Parse accepts, such as "true" or "False".
            var enabledAction = bool.Parse(doc.SelectSingleNode(@"//Publish-my3DViewer[1]")?.Attributes["Enabled"].Value ?? "false");

            // Uses the Url attribute of the first my3DViewer element, or the m3dp_prod setting
            // when the element is missing. "#/publications/" is then appended, and the publication
            // code is added per file.
            string m3DPUrl = doc.SelectSingleNode(@"//my3DViewer[1]")?.Attributes["Url"].Value ?? Settings.Default.m3dp_prod;

            m3DPUrl += "#/publications/";

            if (!enabledAction)
            {
                string skiprocess = myPDMStandard.mcmyCAD.Traduction2("Publish.my3DViewer.SkipAction");
                myPDMStandard.myCAD_WriteInLog(skiprocess);
                myPDMStandard.myCAD_WriteInLog("");
                myPDMStandard.myCAD_WriteInLog("----------------------------------------------------------------------------");
                myPDMStandard.myCAD_WriteInLog("");
                return false;
            }

            myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("Publish.PublishType", PublishType.my3DViewer.ToString()));
            myPDMStandard.myCAD_WriteInLog("");

            // Creating temp folder to store package (multiple or single)
            string createTempFolder = myPDMStandard.mcmyCAD.Traduction2("Publish.my3DViewer.TempFolderCreationInfo");
            myPDMStandard.myCAD_WriteInLog(createTempFolder);
            myPDMStandard.myCAD_WriteInLog("");


            var tempFolder = System.IO.Path.GetTempPath();

            // The folder name carries the run's time with a 12-hour hour, so 2:05:09 PM gives
            // "Publish_yyyy-MM-dd_02.05.09" with the date filled in. A run twelve hours later on
            // the same day maps to the same name, and the name is cleared before it is created.
            string evolutif = "Publish_" + DateTime.Now.ToString("yyyy-MM-dd_hh.mm.ss");

            tempFolder += evolutif + Path.DirectorySeparatorChar;

            // Removing old temp (if another publish is running, desynchronisation)
            PublishShared.RemoveTempFolder(tempFolder);

            System.IO.Directory.CreateDirectory(tempFolder);

            string tempfoldercreated = myPDMStandard.mcmyCAD.Traduction2("Publish.my3DViewer.TempFolderCreatedPath", tempFolder);
            myPDMStandard.myCAD_WriteInLog(tempfoldercreated);
            myPDMStandard.myCAD_WriteInLog("");

            // Saving tempory package file in temp folder
            // Uploading tempory package file on sharepoint uploadfolder 
            List<ePDMFile> fileProceeded = new List<ePDMFile>();

            // Post-incremented in the progress message, so the first file shows as 1 of the total.
            int numberFile = 1;

            // Native and imported parts and assemblies are accepted. Any other type is rejected
            // with an error.
            swDocumentTypes_e[] filetype = new swDocumentTypes_e[] { swDocumentTypes_e.swDocASSEMBLY, swDocumentTypes_e.swDocIMPORTED_ASSEMBLY, swDocumentTypes_e.swDocPART, swDocumentTypes_e.swDocIMPORTED_PART};

            foreach (ePDMFile _ePDMFile in _lstePDMFile)
            {
                // Set to Ok at the start and switched to Error by each failing step. A failed pack
                // leaves Comment empty, and the reason is found in the log.
                _ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.Ok;
                _ePDMFile.Comment = "";

                string filesInProceed = myPDMStandard.mcmyCAD.Traduction2("Publish.my3DViewer.UploadTitle", (numberFile++).ToString(), _lstePDMFile.Count().ToString(), Path.GetFileNameWithoutExtension(_ePDMFile.Name));
                myPDMStandard.myCAD_WriteInLog(filesInProceed);
                myPDMStandard.myCAD_WriteInLog("");

                // The archive path is the temp folder plus the vault file name plus ".zip", for
                // example "Bracket.SLDPRT.zip".
                var fileToPath = tempFolder + _ePDMFile.Name;

                
                try
                {
                    // The top file's local copy is fetched before its type is found from its name.
                    // Referenced files are fetched while packing.
                    GetEDMFileLocalCopy(_ePDMFile.File);

                    swDocumentTypes_e filetype3dxml = solidWorksApplication.mcSolidWorks.GetTypeDocByName(_ePDMFile.Name);

                    // If file is a part or an assembly, package with SW Pack And Go and upload it
                    if (filetype.Contains(filetype3dxml))
                    {
                        // Builds the archive from the file and all of its references found in the
                        // vault. It returns false on a missing reference or on an exception.
                        if (!PackAndGo(_ePDMFile, fileToPath + ".zip"))
                        {
                            // Saving packed file failed
                            _ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error;
                            returnResult = false;
                            continue;
                        }
                        FileInfo fi = new FileInfo(fileToPath + ".zip");
                        // Only an archive larger than DATAKIT_MAX_FILE_SIZE is rejected; one
                        // exactly at the limit is accepted.
                        if (fi.Exists && fi.Length > DATAKIT_MAX_FILE_SIZE)
                        {
                            string excessiveWeightFile = myPDMStandard.mcmyCAD.Traduction2("Publish.my3DViewer.FileTooVoluminous", _ePDMFile.Name);
                            myPDMStandard.myCAD_WriteInLog(excessiveWeightFile);
                            myPDMStandard.myCAD_WriteInLog("");
                            _ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error;
                            _ePDMFile.Comment = excessiveWeightFile;
                            returnResult = false;
                            continue;
                        }
                    }
                    // the file is not a part nor an assembly, an error is shown
                    else
                    {
                        string msgErr = myPDMStandard.mcmyCAD.Traduction2("Publish.my3DViewer.ErrFileTypeToUpload");
                        myPDMStandard.myCAD_WriteInLog(msgErr);
                        myPDMStandard.myCAD_WriteInLog("");
                        _ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error;
                        _ePDMFile.Comment = msgErr;
                        returnResult = false;
                        continue;
                    }

                    fileProceeded.Add(_ePDMFile);

                    // Sending file to Datakit Server
                    string sendingDatakitServer = myPDMStandard.mcmyCAD.Traduction2("Publish.my3DViewer.DataKitServerConnection");
                    myPDMStandard.myCAD_WriteInLog(sendingDatakitServer);
                    myPDMStandard.myCAD_WriteInLog("");

                    // UploadFileToDataKit returns the converted document's ID, or null on failure.
                    // The response content is then used in the error message.
                    CadConverterClient client = new CadConverterClient();
                    IRestResponse response;
                    string idDataKit = client.UploadFileToDataKit(_ePDMFile.Name, fileToPath + ".zip", out response);

                    myPDMStandard.myCAD_WriteInLog("ID DataKit : " + idDataKit);
                    myPDMStandard.myCAD_WriteInLog("");

                    if (idDataKit == null)
                    {
                        string msgErr = myPDMStandard.mcmyCAD.Traduction2("Publish.ErroMsgUploadFile", response.Content);
                        myPDMStandard.myCAD_WriteInLog(msgErr);
                        myPDMStandard.myCAD_WriteInLog("");
                        _ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error;
                        _ePDMFile.Comment = msgErr;
                        returnResult = false;
                        continue;
                    }

                    // Creating an evolutive task player
                    // Send to the created player the idDataKit given previously

                    string createPlayerM3DP = myPDMStandard.mcmyCAD.Traduction2("Publish.my3DViewer.M3DPServerConnection");
                    myPDMStandard.myCAD_WriteInLog(createPlayerM3DP);
                    myPDMStandard.myCAD_WriteInLog("");

                    M3DPClient m3dPlayerClient = new M3DPClient(TaskOptions.Configuration.LoginM3DV, TaskOptions.Configuration.PasswordM3DV);

                    // An empty value means the file was never published, so a new player is
                    // created. Otherwise the stored "playerid:pubcode:documentId" is split on ':';
                    // for example "42:AB12:d7" gives player "42", publication "AB12" and previous
                    // document "d7".
                    string playerValues = m3dvDataDictionary.GetValue(_ePDMFile.File.ID.ToString());

                    string pubcode = "";
                    string playerid = "";

                    if (string.IsNullOrWhiteSpace(playerValues))
                    {
                        //Player does not exists, creating one...
                        var playerCreated = m3dPlayerClient.CreateSimplePlayer(idDataKit, _ePDMFile.Name, out response);
                        // A null result means creation failed. The response content is logged and
                        // stored in Comment.
                        if (playerCreated == null)
                        {
                            string msgErr = myPDMStandard.mcmyCAD.Traduction2("Publish.my3DViewer.ErroMsgPlayerCreation", response.Content);
                            myPDMStandard.myCAD_WriteInLog(msgErr);
                            myPDMStandard.myCAD_WriteInLog("");
                            _ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error;
                            _ePDMFile.Comment = msgErr;
                            returnResult = false;
                            continue;
                        }
                        // The new player's ID and publication code are stored in the dictionary
                        // below, so the next run updates this player instead of creating another.
                        playerid = playerCreated.Id.ToString();
                        pubcode = playerCreated.Publication.PubCode.ToString();

                        string successCreation = myPDMStandard.mcmyCAD.Traduction2("Publish.my3DViewer.PlayerCreationSuccessful", _ePDMFile.Name);
                        myPDMStandard.myCAD_WriteInLog(successCreation);
                        myPDMStandard.myCAD_WriteInLog("");
                    }
                    else
                    {
                        var data = playerValues.Split(':');
                        playerid = data[0];
                        pubcode = data[1];

                        // An existing player keeps its ID and publication code. Only its document
                        // is switched to the new upload.
                        if (!UpdatePlayer(m3dPlayerClient, playerid, data[2], idDataKit))
                        {
                            _ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error;
                            returnResult = false;
                            continue;
                        }
                    }

                    // Set the code of the publication in edm file
                    var m3DPFileDynamicUrl = m3DPUrl + pubcode;

                    // The stored value is written before the optional URL step, so a failed URL
                    // write still keeps the new document ID for the next run.
                    string messageEvo = myPDMStandard.mcmyCAD.Traduction2("Publish.my3DViewer.PlayerLink", m3DPFileDynamicUrl);
                    myPDMStandard.myCAD_WriteInLog(messageEvo);

                    // Set in key in dictionnary
                    m3dvDataDictionary.SetValue(_ePDMFile.File.ID.ToString(), playerid + ":" + pubcode + ":" + idDataKit);

                    // Save the url in pdm variables
                    if (TaskOptions.Configuration.SaveFileURL)
                    {
                        // Writes the viewer URL into the configured variable for every
                        // configuration. On failure Status becomes Error and the error text is
                        // already in Comment.
                        if (!SetM3DPUrlInPDMVariable(_ePDMFile, m3DPFileDynamicUrl))
                        {
                            _ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error;
                            returnResult = false;
                            continue;
                        }
                    }
                }
                catch (Exception e)
                {
                    // Any exception in the per-file steps, including from the clients or the
                    // dictionary, marks only this file as Error and moves on to the next one.
                    string msgErr = myPDMStandard.mcmyCAD.Traduction2("Publish.ErrorMsgUploadFile", _ePDMFile.Name, e.Message);
                    myPDMStandard.myCAD_WriteInLog(msgErr);
                    myPDMStandard.myCAD_WriteInLog("");
                    _ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.Error;
                    _ePDMFile.Comment = msgErr;
                    returnResult = false;
                    continue;
                }

                // Reached only when every step for this file succeeded. It clears Comment,
                // including the URL placed there by SetM3DPUrlInPDMVariable.
                _ePDMFile.Status = clPDM.StatusTaskPropertiesFiles.Ok;
                _ePDMFile.Comment = "";
            }
            myPDMStandard.myCAD_WriteInLog("----------------------------------------------------------------------------");
            myPDMStandard.myCAD_WriteInLog("");

            return returnResult;
        }

        /// <summary>
        /// Reads the player as JSON, replaces its documentId with the new upload's ID and sends the
        /// whole object back using LoginM3DV. It returns false and logs the HTTP status when either
        /// call returns empty text.
        /// </summary>
        private bool UpdatePlayer(M3DPClient client, string playerID, string oldDatakitID, string newDataKitID)
        {
            var player = client.GetPlayer(playerID, out IRestResponse responseplayer);

            if (string.IsNullOrWhiteSpace(player))
            {
                string errorGetCAO = myPDMStandard.mcmyCAD.Traduction2("Publish.my3DViewer.ErrorGetPlayer", responseplayer.StatusCode.ToString(), responseplayer.StatusDescription);
                myPDMStandard.myCAD_WriteInLog(errorGetCAO);
                myPDMStandard.myCAD_WriteInLog("");
                return false;
            }

            // Only documentId is changed. Every other field is sent back as it was read.
            var json = JObject.Parse(player);
            json["documentId"] = newDataKitID;

            if (string.IsNullOrWhiteSpace(client.SetPlayer(json.ToString(), TaskOptions.Configuration.LoginM3DV, out IRestResponse restResponse)))
            {
                string errorUpdateCAO = myPDMStandard.mcmyCAD.Traduction2("Publish.my3DViewer.ErrorUpdateCAO", restResponse.StatusCode.ToString(), restResponse.StatusDescription);
                myPDMStandard.myCAD_WriteInLog(errorUpdateCAO);
                myPDMStandard.myCAD_WriteInLog("");
                return false;
            }

            return true;
        }

        /// <summary>
        /// Uses the SolidWorks Pack and Go API on an open model. SetSaveToName(true, …) saves to a
        /// zip at savingPath, with all files in one folder and toolbox components included.
        /// ReduceFileSize calls it.
        /// </summary>
        private void PackAndGo(SldWorks swApp, ModelDocExtension swModelDocExt, string savingPath)
        {
            PackAndGo pPackAndGo = null;
            pPackAndGo = swModelDocExt.GetPackAndGo();
            pPackAndGo.SetSaveToName(true, savingPath);

            pPackAndGo.FlattenToSingleFolder = true;
            pPackAndGo.IncludeToolboxComponents = true;

            int[] result = swModelDocExt.SavePackAndGo(pPackAndGo);
        }

        private bool PackAndGo(ePDMFile file, string savingPath)
        {
            // A null entry or a null file or folder in the reference list returns false. An
            // exception is logged and also returns false, so the caller does not go on with a
            // partial or missing archive.
            try
            {
                List<Tuple<IEdmFile5, IEdmFolder5>> EdmfilesArray = new List<Tuple<IEdmFile5, IEdmFolder5>>();
                // "A" is passed as the project name for the reference-tree walk. The list starts
                // with the top file and then its references, depth first.
                GetReferencedFiles(null, file, "A", ref EdmfilesArray);

                // Create mode opens the path as a new file, so an existing zip with the same name
                // throws and is handled by the catch below.
                using (ZipArchive archive = ZipFile.Open(savingPath, ZipArchiveMode.Create))
                {
                    foreach (var source in EdmfilesArray)
                    {
                        if (source == null || source.Item1 == null || source.Item2 == null)
                        {
                            string errMsg = myPDMStandard.mcmyCAD.Traduction2("Publish.my3DViewer.ErrorPackAndGoFindReferences");
                            myPDMStandard.myCAD_WriteInLog(errMsg);
                            myPDMStandard.myCAD_WriteInLog("");
                            return false;
                        }

                        // Each referenced file's local copy is fetched just before it is read into
                        // the archive.
                        GetEDMFileLocalCopy(source.Item1);
                        string filePath = source.Item1.GetLocalPath(source.Item2.ID);

                        // Entries are named by file name only, so the archive has no folder
                        // structure.
                        archive.CreateEntryFromFile(filePath, source.Item1.Name);
                    }
                }
            }
            catch (Exception ex)
            {
                myPDMStandard.myCAD_WriteErrInLog(ex);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Get reference file
        /// </summary>
        /// <param name="Reference"> An <see cref="IEdmReference10"/> for the root and ref files</param>
        /// <param name="TopFile"> A <see cref="ePDMFile"/> given </param>
        /// <param name="ProjectName"> Project name defined by user </param>
        /// <param name="RefFiles"> A list of IEdmFile5 and IEdmFolder5 pairs </param>
        public void GetReferencedFiles (IEdmReference10 Reference, ePDMFile TopFile, string ProjectName, ref List<Tuple<IEdmFile5,IEdmFolder5>> RefFiles)
        {
            // With a null Reference it adds the top file, gets its reference tree and recurses on
            // the root. Otherwise it appends each child and recurses into it, which gives
            // depth-first pre-order. An exception appends a null entry, which PackAndGo treats as
            // a failed reference search.
            try
            {
                bool bGetRefDocs = false;

                if (Reference == null)
                {
                    bGetRefDocs = true;
                    RefFiles.Add(new Tuple<IEdmFile5, IEdmFolder5>(TopFile.File, TopFile.ParentFolder));
                    Reference = (IEdmReference10)TopFile.File.GetReferenceTree(TopFile.ParentFolder.ID, 0);
                    GetReferencedFiles(Reference, null, ProjectName, ref RefFiles);
                }
                else
                {
                    IEdmPos5 pos = default(IEdmPos5);
                    string projectName = ProjectName;
                    // In the branch that enumerates children, bGetRefDocs is still false, because
                    // it is a fresh local set to true only in the root branch.
                    pos = Reference.GetFirstChildPosition3(ref projectName, bGetRefDocs, true, 1, "", 0);
                    IEdmReference10 ChildRef = default(IEdmReference10);
                    while (pos.IsNull == false)
                    {
                        ChildRef = (IEdmReference10)Reference.GetNextChild(pos);
                        RefFiles.Add(new Tuple<IEdmFile5, IEdmFolder5>(ChildRef.File, ChildRef.Folder));
                        GetReferencedFiles(ChildRef, null, ProjectName, ref RefFiles);
                    }
                }
            }
            catch (COMException ex)
            {                
                // Logs the COM error code in hexadecimal. The null entry appended next makes
                // PackAndGo stop.
                myPDMStandard.myCAD_WriteInLog("HRESULT = 0x" + ex.ErrorCode.ToString("X") + " " + ex.Message);
                RefFiles.Add(null);
            }
            catch (Exception ex)
            {
                myPDMStandard.myCAD_WriteInLog(ex.Message);
                RefFiles.Add(null);
            }
        }

        /// <summary>
        /// Turns on the lightweight toggle if it was off, sets the pick-aperture preference and
        /// rebuilds. It then packs the model into savingFolder + fileName + ".zip", restores the
        /// preferences, rebuilds again and returns the archive's FileInfo.
        /// </summary>
        private FileInfo ReduceFileSize(ModelDocExtension swModelDocExt, SldWorks swApp, string savingFolder, string fileName)
        {
            // Check the user preferences for the lightweight state.
            bool bInitialLightWeightState = swModelDocExt.GetUserPreferenceToggle(LIGHTWEIGHT_COMPONENTS_TOGGLE, 0);
            // Only a toggle that was off is changed, and only that case is restored after packing.
            if (!bInitialLightWeightState)
            {
                // Switch on the lightweight state in the user preferences.
                swModelDocExt.SetUserPreferenceToggle(LIGHTWEIGHT_COMPONENTS_TOGGLE, 0, true);
            }

            double gridSize = 0;
            double val = 0;
            double zeroVal = 0;
            // Reads the preference's range into gridSize, val and zeroVal. The returned int and
            // val are then used to set the preference.
            int ret = swModelDocExt.GetUserPreferenceDoubleValueRange(PICK_APERTURE_PREFERENCE, ref gridSize, ref val, ref zeroVal);
            swModelDocExt.SetUserPreferenceDouble(PICK_APERTURE_PREFERENCE, ret, val);

            swModelDocExt.Rebuild((int)swRebuildOptions_e.swRebuildAll);

            PackAndGo(swApp, swModelDocExt, savingFolder + fileName + ".zip");

            // Restore pick aperture
            swModelDocExt.SetUserPreferenceDouble(PICK_APERTURE_PREFERENCE, ret, val);

            // Restore the initial lightweight state in the user preferences.
            if (!bInitialLightWeightState)
            {
                swModelDocExt.SetUserPreferenceToggle(LIGHTWEIGHT_COMPONENTS_TOGGLE, 0, bInitialLightWeightState);
            }
            
            // Rebuild to all the components reload
            swModelDocExt.Rebuild((int)swRebuildOptions_e.swRebuildAll);
            // Built by plain concatenation, so savingFolder must already end with a directory
            // separator.
            return new FileInfo(savingFolder + fileName + ".zip");
        }

        /// <summary>
        /// Writes the viewer URL into the configured variable for every configuration of the file,
        /// the same way as the SharePoint path. On success Comment holds the URL; on failure Status
        /// is Error, Comment holds the error and false is returned.
        /// </summary>
        public bool SetM3DPUrlInPDMVariable(ePDMFile file, string M3DPUrl)
        {
            bool result = true;
            string errorMsg = "";
            try
            {

                ((IEdmUserMgr5)edmvault).GetLoggedInUser();

                IEdmEnumeratorVariable5 oVar = null;
                oVar = file.File.GetEnumeratorVariable("");

                // Get configurations in PDM and set the Variable to the URL for each one
                EdmStrLst5 cfgList = null;
                object oValue = null;
                IEdmFile6 oFile6 = file.File;

                cfgList = oFile6.GetConfigurations(ref oValue);
                IEdmPos5 cfgPos = null;
                cfgPos = cfgList.GetHeadPosition();
                string edmValue = null;
                while (cfgPos.IsNull == false)
                {
                    edmValue = cfgList.GetNext(cfgPos);
                    oValue = M3DPUrl;
                    oVar.SetVar(TaskOptions.Configuration.SaveFileURLVariableName, edmValue, ref oValue, false);
                    oVar.Flush();
                }
                string message = myPDMStandard.mcmyCAD.Traduction2("Publish.AddUrlInVariable",
                    TaskOptions.Configuration.SaveFileURLVariableName, M3DPUrl);
                myPDMStandard.myCAD_WriteInLog(message);
                myPDMStandard.myCAD_WriteInLog("");
                // The URL is kept in the file's Comment as a record of what was written.
                file.Comment = M3DPUrl;
            }
            catch (Exception e)
            {
                errorMsg = myPDMStandard.mcmyCAD.Traduction2("Publish.AddUrlInVariableError", e.Message);
                myPDMStandard.myCAD_WriteInLog(errorMsg);
                myPDMStandard.myCAD_WriteInLog("");
                file.Status = clPDM.StatusTaskPropertiesFiles.Error;
                file.Comment = errorMsg;
                return false;
            }
            return result;
        }

        /// <summary>
        /// Skips the fetch when the file is checked out by the logged-in user on this machine, so
        /// that user's local changes are not overwritten. The condition short-circuits, so
        /// LockedByUser is read only when the file is locked.
        /// </summary>
        private void GetEDMFileLocalCopy(IEdmFile5 edmFile5)
        {
            IEdmUser5 dMUser = ((IEdmUserMgr5)edmvault).GetLoggedInUser();
            // If the file is not locked by the current user on this computer, a local copy is retrieved
            if ((edmFile5.IsLocked == false) || (edmFile5.LockedByUser.ID != dMUser.ID) || (edmFile5.LockedOnComputer != Environment.MachineName))
            {
                object curVer = null;
                object curRev = null;
                // Version 0 asks for the latest version, and EdmGet_Refs also fetches the files it
                // references.
                edmFile5.GetFileCopy(0, ref curVer, ref curRev, (int)EdmGetFileFlags.EdmGet_Refs, "");
            }
        }

        /// <summary>
        /// Replaces two PNGs under the report folder's Images subfolder, at 16 and 64 pixels, named
        /// from beginName plus the size. Any existing file is deleted first, and each image is
        /// drawn from the Icon at the requested size.
        /// </summary>
        private void ChangeReportImage(string reportFolderPath, Icon image)
        {
            string folder = reportFolderPath + @"\Images";

            int[] imgsize = new[] { 16, 64 };
            string beginName = "MyCAD ";
            foreach (int i in imgsize)
            {
                string filePath = folder + @"\" + beginName + i + ".png";
                if (System.IO.File.Exists(filePath))
                    System.IO.File.Delete(filePath);

                new Icon(image, new Size(i, i))
                    .ToBitmap().Save(filePath);
            }
            
        }
        #endregion
    }
}
