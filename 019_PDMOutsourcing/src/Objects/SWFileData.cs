/*
 * Base record for a SolidWorks-related file, whose name, type, hash and write time are all filled
 * from a FileInfo through one property setter. The constructor goes through that setter, so these
 * values are captured when the object is built. Assigning a new FileInfo later refreshes all of
 * them. Also declares the severity levels for file comments.
 */
using System;
using System.IO;

namespace PDMOutsourcing.Objects
{
    [Serializable()]
    public abstract class SWFileData : ISWFileData
    {
        /// <summary>
        /// FileName without path
        /// </summary>
        public string FileName { get; set; }

        /// <summary>
        /// SolidWorks FileType
        /// </summary>
        public int FileType { get; set; }

        /// <summary>
        /// Last UTCWrite Time
        /// </summary>
        public DateTime LastWriteTimeUTC { get; set; }

        /// <summary>
        /// To check if file is modified
        /// </summary>
        public byte[] FileHash { get; set; }

        public string Comment { get; set; }

        public int CommentInfoType { get; set; }

        private System.IO.FileInfo fileInfo;

        public FileInfo FileInfo
        {
            get
            {
                return fileInfo;
            }
            set
            {
                fileInfo = value;
                // A null FileInfo resets the derived fields: empty name, FileType -1, no hash, and
                // the current UTC time in place of a write time.
                if (fileInfo == null)
                {
                    FileName = "";
                    FileType = -1;
                    LastWriteTimeUTC = DateTime.UtcNow;
                    FileHash = null;
                    return;
                }

                FileName = value.Name;

                // The extension is upper-cased, so "a.sldprt" and "A.SLDPRT" both map to SLDPRT;
                // any other extension, or none, maps to Other.
                switch (value.Extension.ToUpper())
                {
                    case ".SLDASM":
                        FileType = (int)eFileType.SLDASM;
                        break;

                    case ".SLDPRT":
                        FileType = (int)eFileType.SLDPRT;
                        break;

                    case ".SLDDRW":
                        FileType = (int)eFileType.SLDDRW;
                        break;

                    default:
                        FileType = (int)eFileType.Other;
                        break;
                }
                // Hash and write time are captured here; later changes to the file are not seen
                // until FileInfo is assigned again.
                FileHash = Shared.GetFileHash(fileInfo.FullName);
                LastWriteTimeUTC = value.LastWriteTimeUtc;
            }
        }
        //For manage Display in TreeView
        [NonSerialized]
        public string NodePath = "";

        public SWFileData(FileInfo fileInfo)
        {
            FileInfo = fileInfo;
        }
    }

    public enum eFileCommentType
    {
        Info,
        Warning,
        Error,
    }
}
