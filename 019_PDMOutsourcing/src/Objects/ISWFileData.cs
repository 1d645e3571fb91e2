namespace PDMOutsourcing.Objects
{
    /// <summary>
    /// eAsy FileData Interface
    /// </summary>
    interface ISWFileData
    {
        /// <summary>
        /// The only member that every file data type has in common.
        /// </summary>
        string FileName { get; set; }
    }
}
