namespace PTCalc.My.Resources
{
    using System.Drawing;

    /// <summary>
    /// The program's image resources. The artwork is not in the code base, so each image is a
    /// blank (transparent) placeholder of the size it is shown at.
    /// </summary>
    internal static class Resources
    {
        internal static Bitmap item_active
        {
            get { return new Bitmap(16, 16); }
        }

        internal static Bitmap item_inactive
        {
            get { return new Bitmap(16, 16); }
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
