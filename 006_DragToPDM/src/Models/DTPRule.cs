/*
 * Carries one rule's settings: identity, rule type, a filter, SolidWorks and Office property
 * tests, a target name and path, and a prompt flag; DTPRules turns a list of these into a
 * delimited string and back.
 */
namespace DragToPDM.Models
{
    /// <summary>
    /// DTPRules reads fields by fixed position (Name 0, Description 1, RuleType 2 through AskUser
    /// 15) while writing them in reflection order, so reordering or adding properties changes the
    /// stored format.
    /// </summary>
    public class DTPRule
    {
        #region Public Constructors

        public DTPRule()
        {
        }

        /// <summary>
        /// Copies every property one by one; all are strings, enums or a bool, so the copy shares
        /// no mutable state, but a newly added property must be copied here too.
        /// </summary>
        public DTPRule(DTPRule copyrule)
        {
            this.Name = copyrule.Name;
            this.Description = copyrule.Description;
            this.RuleType = copyrule.RuleType;
            this.FT_Value = copyrule.FT_Value;
            this.SWP_Name = copyrule.SWP_Name;
            this.SWP_Condition = copyrule.SWP_Condition;
            this.SWP_Value = copyrule.SWP_Value;
            this.SWP_SelectedConfig = copyrule.SWP_SelectedConfig;
            this.SWP_SpecificConfig = copyrule.SWP_SpecificConfig;
            this.O_Name = copyrule.O_Name;
            this.O_Condition = copyrule.O_Condition;
            this.O_Value = copyrule.O_Value;
            this.FN_Value = copyrule.FN_Value;
            this.FP_Value = copyrule.FP_Value;
            this.Path = copyrule.Path;
            this.AskUser = copyrule.AskUser;
        }

        #endregion Public Constructors

        #region Public Properties

        //Generale
        public string Name { get; set; }

        public string Description { get; set; }

        public E_RuleType RuleType { get; set; }

        //Filter
        public string FT_Value { get; set; }

        //SWP - Solidworks Properties
        public string SWP_Name { get; set; }

        public Conditions.E_SWCondition SWP_Condition { get; set; }
        public string SWP_Value { get; set; }

        //SWC - Solidworks Configuration
        public Configuration.Selection SWP_SelectedConfig { get; set; }
        public string SWP_SpecificConfig { get; set; }

        //O - Office Properties
        public string O_Name { get; set; }

        public Conditions.E_OCondition O_Condition { get; set; }
        public string O_Value { get; set; }

        //FN - New Name

        public string FN_Value { get; set; }

        //FP - New Path
        public string FP_Value { get; set; }

        //Browse BoI
        public string Path { get; set; }

        public bool AskUser { get; set; }

        #endregion Public Properties
    }
}
