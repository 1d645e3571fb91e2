/*
 * Searches a sequence of SWFileData by filename, ignoring case, and keeps a cursor that cycles
 * through the matches. The constructor only stores the sequence and the text, so nothing matches
 * until Find runs. Find rebuilds the match list from that sequence and resets the cursor to the
 * first match. Next and Previous move the cursor with wrap-around, and SelectedFile returns the
 * match under it, or null when nothing matched.
 */
using System.Collections.Generic;

using PDMOutsourcing.Objects;

namespace PDMOutsourcing
{
    public class SearchTool
    {
        private bool selectFirstNode = true;

        private List<SWFileData> _filesFound = new List<SWFileData>();

        private IEnumerable<SWFileData> _filesToSearch;
        private int _indexNbrFile;

        private string _strToFind = "";

        public SearchTool(ref IEnumerable<SWFileData> filesToSearch, string strToFind)
        {
            _filesToSearch = filesToSearch;
            _strToFind = strToFind;
        }

        public int FilesFoundCount => _filesFound.Count;

        public object SelectedFile
        {
            get
            {
                if (_filesFound.Count > 0) return _filesFound[_indexNbrFile];
                else return null;
            }
        }

        public bool SelectFirstNode
        {
            get { return selectFirstNode; }
            set { selectFirstNode = value; }
        }

        public void Previous()
        {
            // Wraps from the first match to the last; with no matches the index becomes -1, which
            // SelectedFile never reads because it checks Count first.
            if (_indexNbrFile - 1 < 0)
                _indexNbrFile = _filesFound.Count - 1;
            else
                _indexNbrFile--;
        }

        public void Next()
        {
            if (_indexNbrFile + 1 >= _filesFound.Count)
                _indexNbrFile = 0;
            else
                _indexNbrFile++;
        }

        public void Find(string strToFind)
        {
            _strToFind = strToFind;
            _filesFound.Clear();

            foreach (SWFileData fileData in _filesToSearch)
            {
                // Both sides are lowercased, so "bra" matches "Bracket.SLDPRT"; an empty search
                // string matches every file.
                if (fileData.FileName.ToLower().Contains(_strToFind.ToLower())) _filesFound.Add(fileData);
            }

            _indexNbrFile = 0;
        }
    }
}
