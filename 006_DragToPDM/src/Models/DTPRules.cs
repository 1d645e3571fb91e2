/*
 * Persists a list of rules as one string and rebuilds it: rules are joined by [RuleSep], and
 * within a rule each property value is followed by [RuleDataSep]. The constructor parses the
 * string into the list, and ToString writes it back out using reflection over DTPRule's
 * properties. Parsing reads sixteen fields by fixed position and throws ArgumentException when a
 * field cannot be read as its enum or bool.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Text;

namespace DragToPDM.Models
{
    public class DTPRules : List<DTPRule>
    {
        #region Private Fields

        /// <summary>
        /// Split takes string arrays here, so each separator is a one-element array;
        /// ConvertListToString appends element zero.
        /// </summary>
        private static string[] RuleDataSeparator = new string[] { "[RuleDataSep]" };

        private static string[] RulesSeparator = new string[] { "[RuleSep]" };

        #endregion Private Fields

        #region Public Constructors

        /// <summary>
        /// Parse errors propagate out of the constructor before anything is added, so a bad string
        /// yields no partially filled list.
        /// </summary>
        public DTPRules(string rules)
        {
            foreach (var item in ParseStringToList(rules))
            {
                this.Add(item);
            }
        }

        #endregion Public Constructors

        #region Public Methods

        public override string ToString()
        {
            return ConvertListToString(this);
        }

        #endregion Public Methods

        #region Private Methods

        private static List<DTPRule> ParseStringToList(string rulesString)
        {
            var rulesList = new List<DTPRule>();

            // Null or empty input gives no rules, mirroring ConvertListToString, which writes an
            // empty string for an empty list.
            if (string.IsNullOrEmpty(rulesString))
            {
                return rulesList;
            }

            // For example, text a[RuleSep]b gives two rule elements, each then cut on
            // [RuleDataSep] into its fields.
            var rulesTable = rulesString.Split(RulesSeparator, StringSplitOptions.None).Select(x => x.Split(RuleDataSeparator, StringSplitOptions.None));

            foreach (var ruleElement in rulesTable)
            {
                if (ruleElement.Length < 2)
                {
                    throw new ArgumentException("Users string contains invalid data.");
                }

                var name = ruleElement[0];
                var description = ruleElement[1];
                // The generic Enum.TryParse matches member names case-sensitively and also accepts
                // numeric text.
                if (!Enum.TryParse(ruleElement[2], out E_RuleType ruleType))
                {
                    throw new ArgumentException("Rules string contains invalid data.");
                }

                var fT_Value = ruleElement[3];
                var sWP_Name = ruleElement[4];
                if (!Enum.TryParse(ruleElement[5], out Conditions.E_SWCondition sWP_Condition))
                {
                    throw new ArgumentException("Rules string contains invalid data.");
                }

                var sWP_Value = ruleElement[6];
                if (!Enum.TryParse(ruleElement[7], out Configuration.Selection sWP_SelectedConfig))
                {
                    throw new ArgumentException("Rules string contains invalid data.");
                }

                var sWP_SpecificConfig = ruleElement[8];
                var o_Name = ruleElement[9];
                if (!Enum.TryParse(ruleElement[10], out Conditions.E_OCondition o_Condition))
                {
                    throw new ArgumentException("Rules string contains invalid data.");
                }

                var o_Value = ruleElement[11];
                var fN_Value = ruleElement[12];
                var fP_Value = ruleElement[13];
                var path = ruleElement[14];

                // bool.TryParse accepts True or False in any case, matching what
                // ConvertListToString writes for the flag.
                if (!bool.TryParse(ruleElement[15], out var askuser))
                {
                    throw new ArgumentException("Rules string contains invalid data.");
                }

                var rule = new DTPRule
                {
                    Name = name,
                    Description = description,
                    RuleType = ruleType,
                    FT_Value = fT_Value,
                    SWP_Name = sWP_Name,
                    SWP_Condition = sWP_Condition,
                    SWP_Value = sWP_Value,
                    SWP_SelectedConfig = sWP_SelectedConfig,
                    SWP_SpecificConfig = sWP_SpecificConfig,
                    O_Name = o_Name,
                    O_Condition = o_Condition,
                    O_Value = o_Value,
                    FN_Value = fN_Value,
                    FP_Value = fP_Value,
                    Path = path,
                    AskUser = askuser
                };

                rulesList.Add(rule);
            }

            return rulesList;
        }

        private static string ConvertListToString(DTPRules rules)
        {
            if (rules.Count == 0)
            {
                return "";
            }

            StringBuilder s = new StringBuilder();
            foreach (var rule in rules)
            {
                // GetProperties runs on the runtime type, and Append writes enums by name, bools
                // as True or False and nulls as nothing, which is the text the parser reads back.
                foreach (PropertyInfo propertyInfo in rule.GetType().GetProperties())
                {
                    s.Append(propertyInfo.GetValue(rule));
                    s.Append(RuleDataSeparator[0]);
                }
                s.Append(RulesSeparator[0]);
            }

            s.Remove(s.Length - 1, 1);

            return s.ToString();
        }

        #endregion Private Methods
    }
}
