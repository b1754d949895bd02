// Stand-in for DevExpress.XtraBars (BarManager, Bar, BarButtonItem, BarSubItem, PopupMenu,
// BarDockControl): the bars become a MenuStrip and ToolStrips in the form's dock controls, a popup
// menu is a ContextMenuStrip, and a click on any of their items raises the manager's ItemClick.
// Written from the program's designers and code.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraBars
{
    public enum BarDockStyle { None, Left, Top, Right, Bottom, Standalone }
    [Flags] public enum BarCanDockStyle { Floating = 1, Left = 2, Top = 4, Right = 8, Bottom = 16, Standalone = 32, All = 63 }
    public enum BarItemVisibility { Always, Never, OnlyInCustomizing, OnlyInRuntime }

    public class LinkPersistInfo
    {
        public LinkPersistInfo(BarItem item) : this(item, false) { }
        public LinkPersistInfo(BarItem item, bool beginGroup) { Item = item; BeginGroup = beginGroup; }
        public BarItem Item { get; }
        public bool BeginGroup { get; }

        internal static void Fill(ToolStripItemCollection target, IEnumerable<LinkPersistInfo> links, bool menuStyle)
        {
            foreach (var link in links)
            {
                if (link.BeginGroup && target.Count > 0) target.Add(new ToolStripSeparator());
                target.Add(link.Item.CreateView(menuStyle));
            }
        }
    }

    public class LinkPersistInfoCollection : Collection<LinkPersistInfo>
    {
        public void AddRange(LinkPersistInfo[] links) { foreach (var l in links) Add(l); }
    }

    public class ItemClickEventArgs : EventArgs
    {
        public ItemClickEventArgs(BarItem item) { Item = item; }
        public BarItem Item { get; }
    }

    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);

    /// <summary>A command; each place it is shown (bar, menu, popup) gets its own ToolStripItem.</summary>
    public abstract class BarItem : Component
    {
        private string caption = "";
        private BarItemVisibility visibility;
        internal readonly List<ToolStripItem> Views = new List<ToolStripItem>();
        internal BarManager Manager;

        protected BarItem() { ImageOptions.Changed = () => Views.ForEach(v => v.Image = CurrentImage()); }

        public string Caption { get { return caption; } set { caption = value; Views.ForEach(v => v.Text = value); } }
        public int Id { get; set; }
        public string Name { get; set; }
        public ImageOptions ImageOptions { get; } = new ImageOptions();

        public BarItemVisibility Visibility
        {
            get { return visibility; }
            set { visibility = value; Views.ForEach(v => v.Visible = value != BarItemVisibility.Never); }
        }

        private Image CurrentImage()
        {
            var list = Manager?.Images as ImageList;
            if (ImageOptions.Image == null && list != null && ImageOptions.ImageIndex >= 0 && ImageOptions.ImageIndex < list.Images.Count)
                return list.Images[ImageOptions.ImageIndex];
            return ImageOptions.Image;
        }

        protected abstract ToolStripItem NewView(bool menuStyle);

        internal ToolStripItem CreateView(bool menuStyle)
        {
            var v = NewView(menuStyle);
            v.Text = Caption;
            v.Name = Name;
            v.Image = CurrentImage();
            // An item whose Visibility is OnlyInCustomizing is shown here just like Always, while
            // DevExpress hides such an item except during customization.
            v.Visible = Visibility != BarItemVisibility.Never;
            Views.Add(v);
            return v;
        }
    }

    public class BarButtonItem : BarItem
    {
        protected override ToolStripItem NewView(bool menuStyle)
        {
            ToolStripItem v = menuStyle ? (ToolStripItem)new ToolStripMenuItem() : new ToolStripButton { DisplayStyle = ToolStripItemDisplayStyle.ImageAndText };
            v.Click += (s, e) => Manager?.RaiseItemClick(this);
            return v;
        }
    }

    public class BarSubItem : BarItem
    {
        public LinkPersistInfoCollection LinksPersistInfo { get; } = new LinkPersistInfoCollection();

        protected override ToolStripItem NewView(bool menuStyle)
        {
            ToolStripDropDownItem v = menuStyle ? (ToolStripDropDownItem)new ToolStripMenuItem() : new ToolStripDropDownButton();
            LinkPersistInfo.Fill(v.DropDownItems, LinksPersistInfo, true);
            return v;
        }
    }

    public class BarOptions
    {
        public bool MultiLine { get; set; }
        public bool UseWholeRow { get; set; }
        public bool AllowQuickCustomization { get; set; } = true;
        public bool DrawDragBorder { get; set; } = true;
    }

    public class Bar
    {
        public string BarName { get; set; }
        public string Text { get; set; }
        public int DockCol { get; set; }
        public int DockRow { get; set; }
        public BarDockStyle DockStyle { get; set; }
        public BarCanDockStyle CanDockStyle { get; set; } = BarCanDockStyle.All;
        public BarOptions OptionsBar { get; } = new BarOptions();
        public LinkPersistInfoCollection LinksPersistInfo { get; } = new LinkPersistInfoCollection();
    }

    public class BarCollection : Collection<Bar>
    {
        public void AddRange(Bar[] bars) { foreach (var b in bars) Add(b); }
    }

    public class BarItemCollection : Collection<BarItem>
    {
        internal BarManager Owner;
        public void AddRange(BarItem[] items) { foreach (var i in items) Add(i); }
        protected override void InsertItem(int index, BarItem item) { item.Manager = Owner; base.InsertItem(index, item); }
    }

    /// <summary>The strip of the form's edge that holds the manager's bars of that side.</summary>
    public class BarDockControl : Panel
    {
        public BarManager Manager { get; set; }
    }

    public class BarManager : Component, ISupportInitialize
    {
        public BarManager() { Items.Owner = this; }
        public BarManager(IContainer container) : this() { container?.Add(this); }

        /// <summary>
        /// AllowCustomization and AllowQuickCustomization are only stored in this stub, whereas
        /// DevExpress uses them to let the user customize the bars at runtime.
        /// </summary>
        public bool AllowCustomization { get; set; } = true;
        public bool AllowQuickCustomization { get; set; } = true;
        public BarCollection Bars { get; } = new BarCollection();
        public List<BarDockControl> DockControls { get; } = new List<BarDockControl>();
        public Control Form { get; set; }
        public object Images { get; set; }
        public BarItemCollection Items { get; } = new BarItemCollection();
        public Bar MainMenu { get; set; }
        public int MaxItemId { get; set; }
        public event ItemClickEventHandler ItemClick;

        internal void RaiseItemClick(BarItem item) { ItemClick?.Invoke(this, new ItemClickEventArgs(item)); }

        public void BeginInit() { }

        /// <summary>Builds one strip per bar, row 0 outermost, inside the dock control of its side.</summary>
        public void EndInit()
        {
            // The strips are built here once, so bars, links or items added after EndInit never
            // appear in this stub, while DevExpress's BarManager shows them when they are added at
            // runtime.
            foreach (var bar in Bars.OrderByDescending(b => b.DockRow).ThenByDescending(b => b.DockCol))
            {
                bool menu = bar == MainMenu;
                ToolStrip strip = menu ? new MenuStrip() : new ToolStrip();
                strip.Text = bar.Text;
                strip.Name = bar.BarName;
                // DockStyle None and Standalone both dock at the top here, whereas DevExpress
                // floats a bar whose DockStyle is None; CanDockStyle and OptionsBar are never
                // read.
                strip.Dock = bar.DockStyle == BarDockStyle.Bottom ? DockStyle.Bottom : bar.DockStyle == BarDockStyle.Left ? DockStyle.Left
                    : bar.DockStyle == BarDockStyle.Right ? DockStyle.Right : DockStyle.Top;
                LinkPersistInfo.Fill(strip.Items, bar.LinksPersistInfo, menu);
                Control host = DockControls.FirstOrDefault(d => d.Dock == strip.Dock) ?? Form;
                host?.Controls.Add(strip);
                if (menu && Form is Form f) f.MainMenuStrip = (MenuStrip)strip;
            }
            foreach (var d in DockControls)
            {
                var strips = d.Controls.OfType<ToolStrip>().ToList();
                if (d.Dock == DockStyle.Top || d.Dock == DockStyle.Bottom) d.Height = strips.Sum(s => s.PreferredSize.Height);
                else d.Width = strips.Sum(s => s.PreferredSize.Width);
            }
        }
    }

    /// <summary>The right-click menu: a ContextMenuStrip of the linked items, built on first show.</summary>
    public class PopupMenu : ContextMenuStrip, ISupportInitialize
    {
        public PopupMenu() { }
        public PopupMenu(IContainer container) : base(container) { }

        public LinkPersistInfoCollection LinksPersistInfo { get; } = new LinkPersistInfoCollection();
        public BarManager Manager { get; set; }

        public void ShowPopup(Point screenPoint)
        {
            // Items are built from LinksPersistInfo at the first ShowPopup only, so links added
            // later are not shown in this stub, unlike DevExpress's PopupMenu.
            if (Items.Count == 0) LinkPersistInfo.Fill(Items, LinksPersistInfo, true);
            Show(screenPoint);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
