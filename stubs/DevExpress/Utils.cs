// DevExpress stand-in: DevExpress.Utils and DevExpress.Data (shared enums, appearance, formats, image collections, tooltips).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public enum DefaultBoolean { Default, True, False }
    public enum HorzAlignment { Default, Near, Center, Far }
    public enum FormatType { None, Numeric, DateTime, Custom }
    public enum ToolTipIconType { None, Information, Warning, Error, Question }
    public enum ToolTipLocation { Default, RightBottom, RightTop, LeftBottom, LeftTop }

    /// <summary>Display format of a value: a .NET format string, or a composite "{0:...}" pattern.</summary>
    public class FormatInfo
    {
        public FormatType FormatType { get; set; }
        public string FormatString { get; set; } = "";

        internal bool IsSet { get { return FormatType != FormatType.None && !string.IsNullOrEmpty(FormatString); } }

        internal string Format(object value)
        {
            if (value == null || value is DBNull) return "";
            if (FormatString.Contains("{0")) return string.Format(FormatString, value);
            IFormattable f = value as IFormattable;
            return f != null ? f.ToString(FormatString, null) : value.ToString();
        }
    }

    public class AppearanceOptions
    {
        public bool UseFont { get; set; }
        public bool UseForeColor { get; set; }
        public bool UseBackColor { get; set; }
        public bool UseBorderColor { get; set; }
    }

    public class AppearanceObject
    {
        Color foreColor, backColor;
        Font font;
        internal event EventHandler Changed;
        public AppearanceOptions Options { get; } = new AppearanceOptions();
        public Color ForeColor { get { return foreColor; } set { foreColor = value; Options.UseForeColor = true; OnChanged(); } }
        public Color BackColor { get { return backColor; } set { backColor = value; Options.UseBackColor = true; OnChanged(); } }
        /// <summary>
        /// Unlike the other setters, this one leaves Options.UseBorderColor false, and ApplyTo
        /// never uses the border colour, whereas DevExpress marks UseBorderColor when a border
        /// colour is set.
        /// </summary>
        public Color BorderColor { get; set; }
        public Font Font { get { return font; } set { font = value; Options.UseFont = true; OnChanged(); } }
        void OnChanged() { if (Changed != null) Changed(this, EventArgs.Empty); }

        internal void ApplyTo(Control c)
        {
            if (Options.UseForeColor && !foreColor.IsEmpty) c.ForeColor = foreColor;
            if (Options.UseBackColor && !backColor.IsEmpty) c.BackColor = backColor;
            if (Options.UseFont && font != null) c.Font = font;
        }
    }

    /// <summary>Image data of an image collection as stored in a resource: an image strip, or empty.</summary>
    [Serializable]
    public class ImageCollectionStreamer
    {
        internal readonly byte[] Data;

        public ImageCollectionStreamer(Stream stream)
        {
            MemoryStream ms = new MemoryStream();
            if (stream != null) stream.CopyTo(ms);
            Data = ms.ToArray();
        }
    }

    /// <summary>The images of an ImageCollection, with their key names.</summary>
    public class ImageCollectionImages
    {
        readonly ImageCollection owner;
        readonly List<Image> images = new List<Image>();
        readonly List<string> keys = new List<string>();
        internal ImageCollectionImages(ImageCollection owner) { this.owner = owner; }

        public int Count { get { return images.Count; } }
        public Image this[int index] { get { return index >= 0 && index < images.Count ? images[index] : null; } }
        public Image this[string key] { get { return this[keys.IndexOf(key)]; } }

        public void Add(Image image) { images.Add(image); keys.Add(""); }

        /// <summary>Names an image; an index past the stored images gets blank placeholder images.</summary>
        public void SetKeyName(int index, string name)
        {
            while (images.Count <= index) Add(new Bitmap(owner.ImageSize.Width, owner.ImageSize.Height));
            keys[index] = name;
        }

        internal void Load(ImageCollectionStreamer s)
        {
            images.Clear();
            keys.Clear();
            if (s == null || s.Data.Length == 0) return;
            using (Bitmap strip = new Bitmap(new MemoryStream(s.Data)))
            {
                Size z = owner.ImageSize;
                for (int x = 0; x + z.Width <= strip.Width; x += z.Width)
                    Add(strip.Clone(new Rectangle(x, 0, z.Width, Math.Min(z.Height, strip.Height)), strip.PixelFormat));
            }
        }
    }

    public class ImageCollection : Component, ISupportInitialize
    {
        public ImageCollection() { Images = new ImageCollectionImages(this); }
        public ImageCollection(IContainer container) : this() { if (container != null) container.Add(this); }

        public Size ImageSize { get; set; } = new Size(16, 16);
        public ImageCollectionImages Images { get; private set; }
        /// <summary>
        /// The getter always gives null in this stub, while in DevExpress it returns a streamer
        /// holding the current images.
        /// </summary>
        public ImageCollectionStreamer ImageStream { get { return null; } set { Images.Load(value); } }

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    public class ToolTipControllerShowEventArgs : EventArgs
    {
        public string ToolTip { get; set; }
        public string Title { get; set; }
        public ToolTipIconType IconType { get; set; }
        public ToolTipLocation ToolTipLocation { get; set; }
    }

    public delegate void ToolTipControllerBeforeShowEventHandler(object sender, ToolTipControllerShowEventArgs e);

    /// <summary>Shows hints for the controls that use it; BeforeShow lets the caller change the text.</summary>
    public class ToolTipController : Component
    {
        ToolTip tip;
        public ToolTipController() { }
        public ToolTipController(IContainer container) { if (container != null) container.Add(this); }

        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearanceTitle { get; } = new AppearanceObject();
        public bool Rounded { get; set; }
        public bool ShowBeak { get; set; }
        public object ActiveObject { get; private set; }
        public event ToolTipControllerBeforeShowEventHandler BeforeShow;

        internal void ShowHint(Control owner, object activeObject, string text, Point location)
        {
            ActiveObject = activeObject;
            ToolTipControllerShowEventArgs e = new ToolTipControllerShowEventArgs { ToolTip = text, Title = "" };
            if (BeforeShow != null) BeforeShow(this, e);
            if (tip == null) tip = new ToolTip();
            string body = string.IsNullOrEmpty(e.Title) ? e.ToolTip : e.Title + "\n" + e.ToolTip;
            // The hint is plain WinForms ToolTip text shown for eight seconds. Appearance,
            // AppearanceTitle, Rounded, ShowBeak and the event's IconType and ToolTipLocation are
            // ignored here, unlike DevExpress, whose hints use them.
            if (!string.IsNullOrEmpty(body)) tip.Show(body, owner, location.X + 12, location.Y + 16, 8000);
        }

        internal void HideHint(Control owner)
        {
            ActiveObject = null;
            if (tip != null) tip.Hide(owner);
        }
    }
}

namespace DevExpress.Data
{
    public class SelectionChangedEventArgs : EventArgs { }
    public delegate void SelectionChangedEventHandler(object sender, SelectionChangedEventArgs e);
}
