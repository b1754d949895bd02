// Stand-in for DevExpress.Utils, DevExpress.Data and DevExpress.LookAndFeel (appearance, format and
// mouse-argument types the program's designers and code use), written from those callers.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public enum HorzAlignment { Default, Near, Center, Far }
    public enum VertAlignment { Default, Top, Center, Bottom }
    public enum FormatType { None, Numeric, DateTime, Custom }

    public class FormatInfo
    {
        public string FormatString { get; set; } = "";
        public FormatType FormatType { get; set; }
    }

    public class TextOptions
    {
        public HorzAlignment HAlignment { get; set; }
        public VertAlignment VAlignment { get; set; }

        internal DataGridViewContentAlignment ToContentAlignment()
        {
            int row = VAlignment == VertAlignment.Top ? 0 : VAlignment == VertAlignment.Bottom ? 2 : 1;
            int col = HAlignment == HorzAlignment.Center ? 1 : HAlignment == HorzAlignment.Far ? 2 : 0;
            return (DataGridViewContentAlignment)(1 << (row * 4 + col));
        }
    }

    public class AppearanceOptions
    {
        public bool UseTextOptions { get; set; }
        public bool UseBackColor { get; set; }
        public bool UseForeColor { get; set; }
    }

    /// <summary>Colours and text options of a form, a cell or a column header.</summary>
    public class AppearanceObject
    {
        public Color BackColor { get; set; }
        public Color ForeColor { get; set; }
        public AppearanceOptions Options { get; } = new AppearanceOptions();
        public TextOptions TextOptions { get; } = new TextOptions();
    }

    /// <summary>Image settings of a button, a bar item or a column; Changed tells the owner.</summary>
    public class ImageOptions
    {
        private Image image, largeImage;
        private int imageIndex = -1;
        internal Action Changed;
        public Image Image { get { return image; } set { image = value; Changed?.Invoke(); } }
        public Image LargeImage { get { return largeImage; } set { largeImage = value; Changed?.Invoke(); } }
        public int ImageIndex { get { return imageIndex; } set { imageIndex = value; Changed?.Invoke(); } }
        public StringAlignment Alignment { get; set; }
    }

    /// <summary>Mouse arguments that the grid view passes with DoubleClick; Location is in grid coordinates.</summary>
    public class DXMouseEventArgs : MouseEventArgs
    {
        public DXMouseEventArgs(MouseButtons button, int clicks, int x, int y, int delta) : base(button, clicks, x, y, delta) { }
    }
}

namespace DevExpress.Data
{
    public enum ColumnSortOrder { None, Ascending, Descending }
}

namespace DevExpress.LookAndFeel
{
    public enum LookAndFeelStyle { Flat, UltraFlat, Style3D, Office2003, Skin }

    public class UserLookAndFeel
    {
        public LookAndFeelStyle Style { get; set; }
    }
}
