namespace PDMPropertiesCard.Models
{
    /// <summary>
    /// One value of the data card, as the card view hands it over when its data is saved
    /// (IEdmCardViewCallback6.SetCtrlData): the card and control it came from, the variable and
    /// its flags.
    /// </summary>
    public class PdmCardData
    {
        public int CardWnd { get; set; }
        public int CardId { get; set; }
        public int ControlId { get; set; }
        public int VariableId { get; set; }
        public string VariableName { get; set; }
        public string Value { get; set; }
        public int Flag { get; set; }
    }
}
