// Stand-in for the viewer's conversion program (a companion of the CAD viewer that can't be had
// here): "file:=<document> outputextension:=<ext> fileex:=<target>" opens the document in the
// viewer control's stand-in and writes the target, a PDF through its print-to-file, any other
// format through its save. Exit codes as the caller reads them: 0 done, 2 not opened, 3 not
// written, 4 missing argument.
using System;
using System.Collections.Generic;
using eDrawingHostControl;
using EModelView;

namespace ConverteDrawings
{
    internal static class Program
    {
        [STAThread]
        private static int Main(string[] args)
        {
            var values = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (var arg in args)
            {
                var at = arg.IndexOf(":=", StringComparison.Ordinal);
                if (at > 0) values[arg.Substring(0, at)] = arg.Substring(at + 2).Trim('"');
            }
            string file, extension, target;
            if (!values.TryGetValue("file", out file) || !values.TryGetValue("outputextension", out extension) || !values.TryGetValue("fileex", out target))
                return 4;
            using (var viewer = new ModelViewer())
            {
                var opened = false;
                var written = false;
                viewer.OnFinishedLoadingDocument += name => opened = true;
                viewer.OnFinishedSavingDocument += () => written = true;
                viewer.OnFinishedPrintingDocument += job => written = true;
                viewer.OpenDoc(file, false, false, true, "");
                if (!opened) return 2;
                if (extension.TrimStart('.').Equals("pdf", StringComparison.OrdinalIgnoreCase))
                    viewer.Print5(false, "", false, false, true, EMVPrintType.eWYSIWYG, 1, 0, 0, true, 1, 1, target);
                else
                    viewer.Save(target, true, "");
                return written ? 0 : 3;
            }
        }
    }
}
