using myPDMStandard2013;

namespace Start
{
    /// <summary>What the Start action's windows share: the Standard of the action being set up or run.</summary>
    public static class Shared
    {
        public static Standard Standard { get; set; }
    }
}
