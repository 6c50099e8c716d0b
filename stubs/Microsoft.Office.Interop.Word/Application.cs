// Stand-in for Microsoft Word's automation objects (Microsoft.Office.Interop.Word): Word is a host
// program and isn't rebuilt. This one holds the open documents of a single running "Word", found by
// Visual Basic's CreateObject("Word.Document") through the ProgId on Document. It shows no window.
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace Microsoft.Office.Interop.Word
{
    public enum WdWindowState
    {
        wdWindowStateMaximize,
    }

    public class Application
    {
        /// <summary>The one running instance, as Word has; made by the first document.</summary>
        internal static Application Running { get; } = new Application();

        internal readonly List<Document> Open = new List<Document>();
        internal int BlankCount;
        /// <summary>What Cut took, for Paste: the RTF and the plain text.</summary>
        internal string CutRtf, CutText;

        private Application()
        {
            Documents = new Documents(this);
        }

        public bool Visible { get; set; }
        public WdWindowState WindowState { get; set; }
        public Documents Documents { get; }
        public Window ActiveWindow { get; } = new Window();

        /// <summary>The document opened or made last, of those still open.</summary>
        public Document ActiveDocument => Open.LastOrDefault();

        public Selection Selection => ActiveDocument?.Selection;

        public void Activate() { }

        /// <summary>Ends "Word": every document still open is closed.</summary>
        public void Quit() { foreach (Document document in Open.ToList()) document.Close(); }
    }

    public class Window
    {
        public Pane ActivePane { get; } = new Pane();
        public void SetFocus() { }
    }

    public class Pane
    {
        public View View { get; } = new View();
    }

    public class View
    {
        /// <summary>Whether formatting marks show; kept, nothing is shown.</summary>
        public bool ShowAll { get; set; }
    }

    public class Documents : IEnumerable
    {
        private readonly Application _application;
        internal Documents(Application application) { _application = application; }

        public int Count => _application.Open.Count;

        /// <summary>1-based, as in Word.</summary>
        public Document this[int index] => _application.Open[index - 1];

        /// <summary>Opens the file (or brings forward the document already open on it) as the active document.</summary>
        public Document Open(object FileName)
        {
            string path = System.IO.Path.GetFullPath(FileName.ToString());
            Document document = _application.Open.FirstOrDefault(d => d.FullName == path);
            if (document != null) _application.Open.Remove(document);
            else document = new Document(_application, path);
            _application.Open.Add(document);
            return document;
        }

        /// <summary>Walks a copy, so that documents can be closed on the way, as code does.</summary>
        public IEnumerator GetEnumerator() => _application.Open.ToList().GetEnumerator();
    }
}
