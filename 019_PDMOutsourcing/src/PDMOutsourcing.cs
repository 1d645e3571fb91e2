/*
 * Builds an export project from a vault file and its reference tree, writes it out for
 * outsourcing, and later merges the returned set back into the vault. On load the form logs in,
 * reads the tool's options into Shared, builds Project and lists its files. Export uses that
 * Project, so it needs the load to have succeeded. ReadImport and Import are static and depend
 * only on the project file written at export: files are matched by name and compared by hash. New
 * files go to the folder of ExtFileDatas[0], the main file that BuildExportProject adds first.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Windows.Forms;
using EPDM.Interop.epdm;
using PDMOutsourcing.Objects;

namespace PDMOutsourcing
{
    /// <summary>
    /// The main window, started by Program on a vault file: the file and the files it references,
    /// with what each may do; exports the set for outsourcing (a folder or a zip holding the files
    /// and the project), and imports it back (changed files checked in over their vault copies,
    /// new files added beside the main file).
    /// </summary>
    public partial class PDMOutsourcing : Form
    {
        /// <summary>The project written beside the exported files, read back at the import.</summary>
        public const string ProjectFileName = "PDMOutsourcing.project";

        private readonly Options _options;
        private readonly ListView swflvFiles = new ListView { Dock = DockStyle.Fill, View = View.Details, FullRowSelect = true };
        private readonly Button swfbExport = new Button { Text = "Externaliser", AutoSize = true };
        private readonly Button swfbImport = new Button { Text = "Réintégrer", AutoSize = true };

        public ExtFilesProject Project { get; private set; }

        public PDMOutsourcing(Options opts)
        {
            _options = opts;
            Text = Shared.PRODUCT_NAME;
            Width = 800;
            Height = 500;
            swflvFiles.Columns.Add("Fichier", 300);
            swflvFiles.Columns.Add("État", 150);
            swflvFiles.Columns.Add("Extrait par", 150);
            // RightToLeft puts Export, added first, at the right end, and the list is added before
            // the bar so the bar docks first.
            FlowLayoutPanel buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, AutoSize = true, FlowDirection = FlowDirection.RightToLeft };
            buttons.Controls.Add(swfbExport);
            buttons.Controls.Add(swfbImport);
            Controls.Add(swflvFiles);
            Controls.Add(buttons);
            Load += PDMOutsourcing_Load;
            swfbExport.Click += (s, e) => ExportWithDialog();
            swfbImport.Click += (s, e) => ImportWithDialog();
        }

        private void PDMOutsourcing_Load(object sender, EventArgs e)
        {
            try
            {
                Connect();
                BuildExportProject();
                foreach (ExtFileData file in Project.ExtFileDatas)
                {
                    // Indents two spaces per level, so a file at level 2 starts with four spaces
                    // and sits under its parent.
                    ListViewItem item = new ListViewItem(new string(' ', 2 * file.Level) + file.FileName);
                    item.SubItems.Add(file.State);
                    item.SubItems.Add(file.CheckedOutBy);
                    // Files that may not go out are greyed; Export copies only IsModifiable files.
                    item.ForeColor = file.IsModifiable ? System.Drawing.Color.Black : System.Drawing.Color.Gray;
                    swflvFiles.Items.Add(item);
                }
            }
            catch (Exception ex)
            {
                // Any failure while connecting or building shows its message and closes the
                // window, so no Export runs without a Project.
                MessageBox.Show(this, ex.Message, Shared.PRODUCT_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error);
                Close();
            }
        }

        /// <summary>Logs into the vault named on the command line and reads the tool's options from it.</summary>
        public void Connect()
        {
            // Logs in only when not already logged in, with 0 as the parent window handle.
            if (!Shared.PDMVault.IsLoggedIn) Shared.PDMVault.LoginAuto(_options.VaultName, 0);
            Shared.Language = Shared.MyPDMtools_Options.Configuration.General_Language;
            Shared.PathLog = Shared.MyPDMtools_Options.Configuration.General_Pathlog;
            Shared.DayLog = Shared.MyPDMtools_Options.Configuration.General_DayLogKeep;
            // Reloads the tool's settings from the options string; BuildExportProject reads
            // Shared.Options.Configuration right after.
            Shared.Options.LoadConfigurationFromConfigString(Shared.MyPDMtools_Options.Configuration.PDMOutsourcing_Options);
        }

        /// <summary>The main file and, level by level, the files it references.</summary>
        public ExtFilesProject BuildExportProject()
        {
            Project = new ExtFilesProject { ExtFileDatas = new List<ExtFileData>(), OptionData = Shared.Options.Configuration };
            IEdmFile5 file = (IEdmFile5)Shared.PDMVault.GetObject(EdmObjectType.EdmObject_File, _options.FileId);
            // The main file goes in first, at level 0 with no parent, and Import takes
            // ExtFileDatas[0] as this file.
            ExtFileData main = AddFile(file, _options.ParentFolderId, 0, null);
            AddReferences(file.GetReferenceTree(_options.ParentFolderId), main, 1);
            // The option chooses the form of the export: Zip when IsFileCompressedOnExport is set,
            // otherwise Flat files in a folder.
            Project.FileExportType = Shared.Options.Configuration.IsFileCompressedOnExport ? (int)eFileExportType.Zip : (int)eFileExportType.Flat;
            Project.ExternalisationPath = Path.Combine(Project.FileOrFolderPathEvaluated, Project.FileOrFolderNameEvaluated);
            return Project;
        }

        private ExtFileData AddFile(IEdmFile5 file, int folderId, int level, ExtFileData parent)
        {
            ExtFileData data = new ExtFileData(new FileInfo(file.GetLocalPath(folderId)), file, folderId, level, parent, _options.Username);
            Project.ExtFileDatas.Add(data);
            return data;
        }

        private void AddReferences(IEdmReference5 reference, ExtFileData parent, int level)
        {
            string projectName = "";
            IEdmPos5 pos = reference.GetFirstChildPosition(ref projectName, true, true, 0);
            while (pos != null && !pos.IsNull)
            {
                IEdmReference5 child = reference.GetNextChild(pos);
                // A file already in the list is skipped along with its subtree, so a part used by
                // two assemblies appears once, under the first parent met, and circular references
                // end; pos has already moved on, so continue does not loop forever.
                if (Project.ExtFileDatas.Any(d => d.FileID == child.FileID)) continue;
                ExtFileData data = AddFile(child.File, child.FolderID, level, parent);
                AddReferences(child, data, level + 1);
            }
        }

        /// <summary>Writes the files that may go out, and the project, to the externalisation path.</summary>
        public void Export()
        {
            string target = Project.ExternalisationFullPathEvaluated;
            // A zip is first built in a fresh temp folder named by a 32-digit GUID, while a flat
            // export writes straight into the target folder.
            string folder = (eFileExportType)Project.FileExportType == eFileExportType.Zip ? Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) : target;
            Directory.CreateDirectory(folder);
            foreach (ExtFileData file in Project.ExtFileDatas.Where(f => f.IsModifiable))
            {
                try
                {
                    file.FileExternalisedPath = Path.Combine(folder, file.FileName);
                    // Overwrites any earlier copy; a failing file is marked with its message and
                    // the remaining files still go out.
                    File.Copy(file.FilePath, file.FileExternalisedPath, true);
                }
                catch (Exception ex)
                {
                    file.ExportFail = true;
                    file.ExportErrMessage = ex.Message;
                }
            }
            // Serialized after the copies, so the project keeps each file's FileExternalisedPath
            // and any export failure.
            File.WriteAllText(Path.Combine(folder, ProjectFileName), Shared.SerializeObject(Project));
            if (folder != target)
            {
                Directory.CreateDirectory(Path.GetDirectoryName(target));
                // ZipFile.CreateFromDirectory throws when the archive already exists, so an older
                // zip at the target is deleted first.
                if (File.Exists(target)) File.Delete(target);
                ZipFile.CreateFromDirectory(folder, target);
                Directory.Delete(folder, true);
            }
        }

        /// <summary>
        /// Reads an exported set back (a folder or a zip): files whose content changed are to be
        /// imported over their vault copy, files that were not exported are new.
        /// </summary>
        public static ImpFilesProject ReadImport(string importPath)
        {
            string folder = importPath;
            if (File.Exists(importPath))
            {
                // A file path is taken as a zip and unpacked to a new temp folder, which stays in
                // place because Import later copies the files from it; any other path is used as
                // the folder itself.
                folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
                ZipFile.ExtractToDirectory(importPath, folder);
            }
            ImpFilesProject imp = new ImpFilesProject { ImportPath = folder };
            imp.ExternalizedProject = (ExtFilesProject)Shared.DeserializeObject(File.ReadAllText(Path.Combine(folder, ProjectFileName)));
            // Only the folder's top level is read, leaving out the project file itself.
            foreach (string path in Directory.GetFiles(folder).Where(p => Path.GetFileName(p) != ProjectFileName))
            {
                ImpFileData data = new ImpFileData(new FileInfo(path)) { FilePath = path };
                // Matched by file name without regard to case; when two exported files share a
                // name, FirstOrDefault takes the first.
                data.LinkedExternalizedFile = imp.ExternalizedProject.ExtFileDatas.FirstOrDefault(f => f.FileName.Equals(data.FileName, StringComparison.OrdinalIgnoreCase));
                data.HasLinkedExternalizedFileFound = data.LinkedExternalizedFile != null;
                data.NewFile = !data.HasLinkedExternalizedFileFound;
                // NewFile is tested first, so hashes are compared only when a linked file exists;
                // for example, the same name with a different hash gives IsModified true.
                data.IsModified = data.NewFile || !data.FileHash.SequenceEqual(data.LinkedExternalizedFile.FileHash);
                data.ToImport = data.IsModified;
                imp.ImpFileDatas.Add(data);
            }
            return imp;
        }

        /// <summary>Checks the changed files in over their vault copies and adds the new ones beside the main file.</summary>
        public static void Import(ImpFilesProject imp, string comment)
        {
            // This is the main file added first by BuildExportProject, and new files are added to
            // its parent folder.
            ExtFileData main = imp.ExternalizedProject.ExtFileDatas[0];
            foreach (ImpFileData data in imp.ImpFileDatas.Where(d => d.ToImport))
            {
                try
                {
                    if (data.NewFile)
                    {
                        IEdmFolder5 folder = (IEdmFolder5)Shared.PDMVault.GetObject(EdmObjectType.EdmObject_Folder, main.FileParentFolderID);
                        // AddFile returns the new file's ID, which is used to fetch the file and
                        // check it in with the comment.
                        IEdmFile5 added = (IEdmFile5)Shared.PDMVault.GetObject(EdmObjectType.EdmObject_File, folder.AddFile(0, data.FilePath));
                        added.UnlockFile(0, comment);
                        continue;
                    }
                    ExtFileData ext = data.LinkedExternalizedFile;
                    IEdmFile5 file = (IEdmFile5)Shared.PDMVault.GetObject(EdmObjectType.EdmObject_File, ext.FileID);
                    // Checks the file out in its folder, overwrites its local copy with the
                    // returned one, then checks it in with the comment.
                    file.LockFile(ext.FileParentFolderID, 0);
                    File.Copy(data.FilePath, file.GetLocalPath(ext.FileParentFolderID), true);
                    file.UnlockFile(0, comment);
                }
                catch (Exception ex)
                {
                    // A failure is recorded on the file and the loop goes on to the others.
                    data.ImportFail = true;
                    data.ErrMessage = ex.Message;
                }
            }
        }

        private void ExportWithDialog()
        {
            Export();
            MessageBox.Show(this, Project.ExternalisationFullPathEvaluated, Shared.PRODUCT_NAME, MessageBoxButtons.OK, MessageBoxIcon.Information);
        }

        private void ImportWithDialog()
        {
            // The filter offers zip archives or the project file; picking the project file imports
            // its whole folder.
            using (OpenFileDialog dialog = new OpenFileDialog { Filter = "Zip|*.zip|" + ProjectFileName + "|" + ProjectFileName })
            {
                if (dialog.ShowDialog(this) != DialogResult.OK) return;
                string path = Path.GetFileName(dialog.FileName) == ProjectFileName ? Path.GetDirectoryName(dialog.FileName) : dialog.FileName;
                ImpFilesProject imp = ReadImport(path);
                Import(imp, Shared.PRODUCT_NAME);
                // Lists each file marked for import, with " : " and the error after a failed one,
                // as in "a.dwg : message".
                MessageBox.Show(this, string.Join(Environment.NewLine, imp.ImpFileDatas.Where(d => d.ToImport).Select(d => d.FileName + (d.ImportFail ? " : " + d.ErrMessage : ""))), Shared.PRODUCT_NAME);
            }
        }
    }
}
