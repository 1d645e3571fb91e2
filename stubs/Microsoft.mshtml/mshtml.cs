// Stand-in for the web browser control's HTML DOM interop (mshtml): a plain one. These are the
// interfaces through which the HTML editor reads the DOM that the browser control hands it
// (WebBrowser.Document.DomDocument); the control itself implements them. Only the members this
// project calls are here.
namespace mshtml
{
    public interface IHTMLDocument2
    {
        object queryCommandValue(string cmdID);
        bool queryCommandState(string cmdID);
        string readyState { get; }
        string designMode { get; set; }
        IHTMLSelectionObject selection { get; }
    }

    public interface IHTMLSelectionObject
    {
        string type { get; }
        object createRange();
    }

    public interface IHTMLTxtRange
    {
        string htmlText { get; }
        string text { get; set; }
    }

    public interface IHTMLControlRange
    {
        int length { get; }
        IHTMLElement item(int index);
    }

    public interface IHTMLElement
    {
        string tagName { get; }
        IHTMLElement parentElement { get; }
        object getAttribute(string strAttributeName, int lFlags = 0);
    }
}
