/*
 * Appends the entries of each given ordered dictionary, in order, onto the first one and returns
 * that same, now modified, instance.
 */
using System.Collections;
using System.Collections.Generic;
using System.Collections.Specialized;

namespace DragToPDM.Helper
{
    public static class DictionaryHelper
    {
        #region Public Methods

        public static OrderedDictionary Merge(
             this OrderedDictionary mainDictionary,
            params OrderedDictionary[] dictionaries)
        {
            foreach (OrderedDictionary dt in dictionaries)
            {
                foreach (DictionaryEntry item in dt)
                {
                    // Add throws ArgumentException on a key already present, leaving earlier
                    // entries merged.
                    mainDictionary.Add(item.Key, item.Value);
                }
            }
            return mainDictionary;
        }

        #endregion Public Methods
    }
}
