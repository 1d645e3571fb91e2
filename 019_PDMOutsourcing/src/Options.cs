/*
 * Holds the four required command-line values: the vault user and vault name, plus the PDM IDs of
 * the main file and its parent folder.
 */
using CommandLine;

namespace PDMOutsourcing
{
    public class Options
    {
        [Option('u', "username", Required = true, HelpText = "Username of the vault connected user.")]
        public string Username { get; set; }

        [Option('v', "vaultname", Required = true, HelpText = "PDM Vault name.")]
        public string VaultName { get; set; }

        /// <summary>
        /// Parsed as int, so a non-numeric value fails parsing and goes to the error handler.
        /// </summary>
        [Option('f', "fileid", Required = true, HelpText = "PDM ID of the main file.")]
        public int FileId { get; set; }

        [Option('p', "parentfolderid", Required = true, HelpText = "PDM ID of the main file parent folder.")]
        public int ParentFolderId { get; set; }
    }
}
