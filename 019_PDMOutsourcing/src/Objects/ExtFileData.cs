/*
 * Holds one file of an externalisation tree, either read from the vault or found on disk beside
 * it, with the lock state, condition result and flags that decide whether the user may select it.
 * The vault constructor copies ID, state and lock data from the IEdmFile5 and runs the configured
 * conditions; the disk constructor marks the file external. Each file links to its parent, and
 * IsFileEnabled folds in the parent's IsModifiable, so a disabled ancestor disables the whole
 * branch below it. Both constructors log the finished object.
 */
using EPDM.Interop.epdm;
using System;
using System.IO;
using System.Linq;

namespace PDMOutsourcing.Objects
{
    [Serializable]
    public class ExtFileData : SWFileData, IEquatable<ExtFileData>
    {
        /// <summary>
        /// Level of the file
        /// 1st, 2nd, ...
        /// </summary>
        public int Level { get; set; }

        public int FileID { get; set; }

        public int FileParentFolderID { get; set; }

        /// <summary>
        /// -1 and an empty name mean a top-level file with no parent.
        /// </summary>
        public int ParentFileID { get; set; } = -1;

        public string ParentFileName { get; set; } = "";

        public ExtFileData ParentFileObj { get; set; } = null;

        /// <summary>
        /// Constructor from vault
        /// </summary>
        /// <param name="fileInfo"></param>
        /// <param name="file"></param>
        /// <param name="fileParentFolderId"></param>
        /// <param name="level"></param>
        /// <param name="parentFile"></param>
        /// <param name="userName"></param>
        public ExtFileData(FileInfo fileInfo, IEdmFile5 file, int fileParentFolderId, int level, ExtFileData parentFile, string userName) : base(fileInfo)
        {
            Level = level;

            FileID = file.ID;
            // The base constructor already set FileName from fileInfo; the vault name replaces it
            // here.
            FileName = file.Name;
            ParentFileID = parentFile != null ? parentFile.FileID : -1;
            ParentFileName = parentFile != null ? parentFile.FileName : "";
            ParentFileObj = parentFile;
            FileParentFolderID = fileParentFolderId;
            FilePath = fileInfo.FullName != null ? fileInfo.FullName : "";
            State = file.CurrentState?.Name ?? "";
            CheckedOutBy = file.LockedByUser?.Name ?? "";
            CheckedOutIn = file.LockPath != null ? file.LockPath : "";
            string checkedOutLocalPath = file.LockedOnComputer != null ? file.LockedOnComputer : "";
            // A lock counts as already checked out only when someone else holds it: a user name
            // differing case-insensitively from userName, or a lock on another computer. Example:
            // locked by 'ADMIN' with userName 'admin' on this machine gives false.
            IsAlreadyCheckOut = (CheckedOutBy != "" && CheckedOutBy.ToLower() != userName.ToLower()) || (checkedOutLocalPath != "" && checkedOutLocalPath != Environment.MachineName);

            //Check Condition
            if (Shared.Options.Configuration.FilterFiles == true)
            {
                try
                {
                    foreach (var item in Shared.Options.Configuration.Conditions)
                    {
                        bool LocalResult = item.Match(this);
                        if (LocalResult == true)
                        {
                            ConditionMatched = true;
                            ConditionMatchedObj = item;
                            break;
                        }
                    }
                }
                catch (Exception e)
                {
                    throw e;
                }
            }
            FileExternalisedPath = "";
            ExternalFile = false;

            // The user's initial choice mirrors IsFileEnabled, so files blocked by locks,
            // conditions or their parent start unselected; it must follow the parent link and
            // condition check because IsFileEnabled reads both, and it is a snapshot that does not
            // track later changes.
            IsFileEnableByUser = IsFileEnabled;

            Shared.Standard.myCAD_WriteInLog(Shared.LogObject("ExtFileData", this));
        }

        /// <summary>
        /// Constructor for external files from FileSystem
        /// </summary>
        /// <param name="fileInfo"></param>
        public ExtFileData(FileInfo fileInfo, ExtFileData parentFile, int level) : base(fileInfo)
        {
            Level = level;

            FileID = -1;
            FileName = fileInfo.Name;
            // parentFile must not be null here; its ID and name are read directly.
            ParentFileID = parentFile.FileID;
            ParentFileName = parentFile.FileName;
            ParentFileObj = parentFile;
            FileParentFolderID = -1;
            FilePath = fileInfo.FullName != null ? fileInfo.FullName : "";
            State = "";
            CheckedOutBy = "";
            CheckedOutIn = "";
            IsAlreadyCheckOut = false;

            // Setting ExternalFile makes IsFileEnabled false, so such files start with
            // IsFileEnableByUser false.
            ExternalFile = true;
            FileExternalisedPath = "";

            IsFileEnableByUser = IsFileEnabled;

            Shared.Standard.myCAD_WriteInLog(Shared.LogObject("ExtFileData", this));
        }

        public string FilePath { get; set; } = "";

        public string State { get; set; } = "";

        public string CheckedOutBy { get; set; } = "";

        public string CheckedOutIn { get; set; } = "";

        /// <summary>
        /// A file can be changed only when the system allows it and the user kept it selected.
        /// </summary>
        public bool IsModifiable => IsFileEnabled && IsFileEnableByUser;

        /// <summary>
        /// Get-only, so its value is fixed by whichever constructor built the object.
        /// </summary>
        public bool IsAlreadyCheckOut { get; }

        public string FileExternalisedPath { get; set; } = "";

        public bool ExportFail { get; internal set; } = false;

        public string ExportErrMessage { get; set; }

        public Condition ConditionMatchedObj { get; set; } = null;

        public bool ConditionMatched { get; set; } = false;

        public bool FileIsAlreadyExternalised { get; set; } = false;

        public bool ExternalFile { get; set; }

        /// <summary>
        /// Reads the parent's IsModifiable, which reads its own parent in turn, so the check climbs
        /// the whole chain; a root file returns false.
        /// </summary>
        public bool ParentIsNotModifiable
        {
            get
            {
                if (ParentFileObj == null)
                    return false;
                else
                    return !ParentFileObj.IsModifiable;
            }
        }

        /// <summary>
        /// Indicates information from condition or not.
        /// </summary>
        public bool IsFileEnabled
        {
            get
            {
                return !IsAlreadyCheckOut && !ConditionMatched && !FileIsAlreadyExternalised && !ExternalFile && !ParentIsNotModifiable;
            }
        }

        /// <summary>
        /// Indicates information from user (External or not)
        /// </summary>
        public bool IsFileEnableByUser { get; set; } = true;

        #region "IEquatable<ExtFileData> Members"

        /// <summary>
        /// Entries are equal when both name and ID match; disk files all carry ID -1, so they
        /// compare by name alone. A null other throws.
        /// </summary>
        public bool Equals(ExtFileData other)
        {
            if (FileName == other.FileName && FileID == other.FileID)
                return true;
            else
                return false;
        }

        #endregion "IEquatable<ExtFileData> Members"
    }
}
