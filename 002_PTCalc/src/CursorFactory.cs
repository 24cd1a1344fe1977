using System;
using System.IO;
using System.Windows.Forms;

namespace PTCalc
{
    /// <summary>
    /// Makes the "working" cursor the forms show during long operations from a cursor file in the
    /// application folder.
    /// </summary>
    public static class CursorFactory
    {
        public static Cursor Create(string fileName)
        {
            try
            {
                using (var stream = File.OpenRead(AppDomain.CurrentDomain.BaseDirectory + fileName))
                {
                    return new Cursor(stream);
                }
            }
            catch (Exception)
            {
                // A file the runtime cannot read as a cursor (an animated .ani under Mono, or a
                // missing file) gives the system's own "working" cursor.
                return Cursors.WaitCursor;
            }
        }
    }
}
