namespace PTCalc.My.Resources
{
    using System.Drawing;

    /// <summary>
    /// The program's image resources. The artwork is not in the code base, so each image is a
    /// blank (transparent) placeholder of the size it is shown at; only the lock and filter icons
    /// differ, so that their state shows: item_active a filled square, item_inactive an empty one.
    /// </summary>
    internal static class Resources
    {
        internal static Bitmap item_active
        {
            get
            {
                var bmp = new Bitmap(16, 16);
                using (Graphics g = Graphics.FromImage(bmp))
                    g.Clear(Color.FromArgb(0, 102, 204));
                return bmp;
            }
        }

        internal static Bitmap item_inactive
        {
            get
            {
                var bmp = new Bitmap(16, 16);
                using (Graphics g = Graphics.FromImage(bmp))
                using (var pen = new Pen(Color.FromArgb(0, 102, 204), 2))
                    g.DrawRectangle(pen, 1, 1, 14, 14);
                return bmp;
            }
        }

        internal static Bitmap message_error
        {
            get { return new Bitmap(16, 16); }
        }

        internal static Bitmap message_error_warning
        {
            get { return new Bitmap(16, 16); }
        }

        internal static Bitmap message_ok
        {
            get { return new Bitmap(16, 16); }
        }
    }
}
