/*
 * Builds a lookup from a description text to the integer value for each member of one of three
 * known enum types, with descriptions resolved through GetDescription for the given standard; any
 * other enum type yields an empty dictionary.
 */
using DragToPDM.Models;
using myPDMStandard2013;
using System;
using System.Collections.Generic;

namespace DragToPDM.Helper
{
    public static partial class EnumHelper
    {
        #region Public Methods

        public static Dictionary<string, int> GetEnumAsDictionary(Type enumtype, myPDMStandard2013.Standard rdStandard)
        {
            Dictionary<string, int> dict = new Dictionary<string, int>();

            // Iterating as int assumes an int-backed enum, and Dictionary.Add throws
            // ArgumentException if two members produce the same description.
            foreach (int value in Enum.GetValues(enumtype))
            {
                //Ruletype
                if (enumtype == typeof(E_RuleType))
                {
                    dict.Add(GetDescription((E_RuleType)value, rdStandard), value);
                }

                // Condition
                if (enumtype == typeof(Conditions.E_OCondition))
                {
                    dict.Add(GetDescription((Conditions.E_OCondition)value, rdStandard), value);
                }

                // Condition
                if (enumtype == typeof(Conditions.E_SWCondition))
                {
                    dict.Add(GetDescription((Conditions.E_SWCondition)value, rdStandard), value);
                }
            }

            return dict;
        }

        #endregion Public Methods
    }
}
