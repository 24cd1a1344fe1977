using System;
using System.Diagnostics;

namespace PTCalc
{
    /// <summary>
    /// Opens a written file (PDF report, Excel workbook) with the program associated with it.
    /// </summary>
    public static class DocumentOpener
    {
        public static void Open(string path)
        {
            // Mono's Process.Start does not hand a document to its program on Linux (it tries to
            // run the file itself and fails with "Access denied"); xdg-open does that there.
            if (Environment.OSVersion.Platform == PlatformID.Unix)
                Process.Start("xdg-open", "\"" + path + "\"");
            else
                Process.Start(path);
        }
    }
}
