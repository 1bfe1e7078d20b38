// Stand-in for the DevExpress WinForms controls (DevExpress is not served by any package registry):
// bar items, item links, popup menus and the bar controller, built on Windows Forms.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraBars
{
    public enum BarItemVisibility { Always, Never }

    public enum BarItemLinkAlignment { Default, Left, Right }

    public enum MenuDrawMode { Default, LargeImagesText, SmallImagesText }

    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);

    public class ItemClickEventArgs : EventArgs
    {
        public ItemClickEventArgs(BarItem item)
        {
            Item = item;
        }

        public BarItem Item { get; private set; }
    }

    /// <summary>A component that tells its owners when something they show has changed.</summary>
    public abstract class ChangeNotifier : Component
    {
        internal event EventHandler Changed;

        internal void RaiseChanged()
        {
            EventHandler h = Changed;
            if (h != null) h(this, EventArgs.Empty);
        }
    }

    /// <summary>
    /// A list that tells its owner when it changes; with followChildren it also passes on the
    /// changes of the ChangeNotifier elements it holds.
    /// </summary>
    public class ItemList<T> : Collection<T>
    {
        private readonly bool followChildren;

        internal ItemList(bool followChildren)
        {
            this.followChildren = followChildren;
        }

        internal event EventHandler Changed;

        public void AddRange(T[] items)
        {
            foreach (T item in items) Add(item);
        }

        protected override void InsertItem(int index, T item)
        {
            base.InsertItem(index, item);
            Follow(item, true);
            OnChanged();
        }

        protected override void SetItem(int index, T item)
        {
            Follow(this[index], false);
            base.SetItem(index, item);
            Follow(item, true);
            OnChanged();
        }

        protected override void RemoveItem(int index)
        {
            Follow(this[index], false);
            base.RemoveItem(index);
            OnChanged();
        }

        protected override void ClearItems()
        {
            foreach (T item in this) Follow(item, false);
            base.ClearItems();
            OnChanged();
        }

        private void Follow(T item, bool on)
        {
            ChangeNotifier n = item as ChangeNotifier;
            if (!followChildren || n == null) return;
            if (on) n.Changed += OnChildChanged; else n.Changed -= OnChildChanged;
        }

        private void OnChildChanged(object sender, EventArgs e)
        {
            OnChanged();
        }

        private void OnChanged()
        {
            EventHandler h = Changed;
            if (h != null) h(this, EventArgs.Empty);
        }
    }

    /// <summary>
    /// Base of all bar items. Changing Caption, Glyph, Visibility or Alignment updates every place
    /// the item is shown; Visibility Never hides it everywhere.
    /// </summary>
    public class BarItem : ChangeNotifier
    {
        private string caption;
        private Image glyph;
        private BarItemVisibility visibility;
        private BarItemLinkAlignment alignment;

        public BarItem()
        {
            ImageIndex = -1;
            LargeImageIndex = -1;
        }

        public string Caption { get { return caption; } set { caption = value; RaiseChanged(); } }
        public Image Glyph { get { return glyph; } set { glyph = value; RaiseChanged(); } }
        public BarItemVisibility Visibility { get { return visibility; } set { visibility = value; RaiseChanged(); } }
        public BarItemLinkAlignment Alignment { get { return alignment; } set { alignment = value; RaiseChanged(); } }
        public object Tag { get; set; }
        public int Id { get; set; }
        public string Name { get; set; }
        public string Description { get; set; }
        public int ImageIndex { get; set; }
        public int LargeImageIndex { get; set; }
        public RibbonItemStyles RibbonStyle { get; set; }

        public event ItemClickEventHandler ItemClick;

        internal void RaiseItemClick()
        {
            ItemClickEventHandler h = ItemClick;
            if (h != null) h(this, new ItemClickEventArgs(this));
        }

        /// <summary>The items shown in this item's drop-down, or null when it has none.</summary>
        internal virtual List<BarItem> SubItems { get { return null; } }
    }

    /// <summary>A button; Down shows it pressed.</summary>
    public class BarButtonItem : BarItem
    {
        private bool down;

        public bool Down { get { return down; } set { down = value; RaiseChanged(); } }
    }

    /// <summary>A text item, shown as a label.</summary>
    public class BarStaticItem : BarItem
    {
        public StringAlignment TextAlignment { get; set; }
    }

    public class BarButtonGroup : BarItem
    {
    }

    /// <summary>An item that shows the items of its LinksPersistInfo as a drop-down.</summary>
    public class BarLinkContainerItem : BarItem
    {
        public BarLinkContainerItem()
        {
            LinksPersistInfo = new ItemList<LinkPersistInfo>(false);
            LinksPersistInfo.Changed += delegate { RaiseChanged(); };
        }

        public ItemList<LinkPersistInfo> LinksPersistInfo { get; private set; }
        public MenuDrawMode MenuDrawMode { get; set; }

        internal override List<BarItem> SubItems
        {
            get
            {
                List<BarItem> items = new List<BarItem>();
                foreach (LinkPersistInfo info in LinksPersistInfo) items.Add(info.Item);
                return items;
            }
        }
    }

    public class BarSubItem : BarLinkContainerItem
    {
    }

    public class LinkPersistInfo
    {
        public LinkPersistInfo(BarItem item)
        {
            Item = item;
        }

        public BarItem Item { get; private set; }
    }

    public class BarManagerCategory
    {
        public BarManagerCategory(string name, Guid guid)
        {
            Name = name;
            Guid = guid;
        }

        public string Name { get; private set; }
        public Guid Guid { get; private set; }
    }

    /// <summary>A menu of item links; it is only kept (nothing here shows it).</summary>
    public class PopupMenu : Component, ISupportInitialize
    {
        public PopupMenu()
        {
            ItemLinks = new ItemList<BarItem>(false);
        }

        public PopupMenu(IContainer container) : this()
        {
            container.Add(this);
        }

        public ItemList<BarItem> ItemLinks { get; private set; }
        public RibbonControl Ribbon { get; set; }
        public bool ShowCaption { get; set; }
        public string Name { get; set; }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }
    }

    /// <summary>Look settings for bars and dock panels; only kept.</summary>
    public class BarAndDockingController : Component, ISupportInitialize
    {
        public BarAndDockingController()
        {
            AppearancesDocking = new DockingAppearances();
            LookAndFeel = new UserLookAndFeel();
            PropertiesBar = new BarProperties();
        }

        public BarAndDockingController(IContainer container) : this()
        {
            container.Add(this);
        }

        public DockingAppearances AppearancesDocking { get; private set; }
        public UserLookAndFeel LookAndFeel { get; private set; }
        public BarProperties PropertiesBar { get; private set; }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }
    }

    public class DockingAppearances
    {
        public DockingAppearances()
        {
            ActiveTab = new AppearanceObject();
            HidePanelButtonActive = new AppearanceObject();
            PanelCaptionActive = new AppearanceObject();
        }

        public AppearanceObject ActiveTab { get; private set; }
        public AppearanceObject HidePanelButtonActive { get; private set; }
        public AppearanceObject PanelCaptionActive { get; private set; }
    }

    public class BarProperties
    {
        public bool AllowLinkLighting { get; set; }
    }

    /// <summary>
    /// Makes the tool strip items that show bar items and keeps them up to date. An item with a
    /// drop-down makes its owner rebuild, since its list of items may have changed.
    /// </summary>
    internal sealed class BarViews
    {
        private readonly Action rebuild;
        private readonly List<KeyValuePair<BarItem, ToolStripItem>> views = new List<KeyValuePair<BarItem, ToolStripItem>>();
        private readonly HashSet<BarItem> followed = new HashSet<BarItem>();

        internal BarViews(Action rebuild)
        {
            this.rebuild = rebuild;
        }

        internal void Clear()
        {
            foreach (BarItem item in followed) item.Changed -= OnItemChanged;
            followed.Clear();
            views.Clear();
        }

        /// <summary>
        /// Adds a view of the item to the list. Images are shown at their own size: a scaled image
        /// is sized by the strip only once it has laid the item out, which leaves the item too narrow.
        /// </summary>
        internal void Add(ToolStripItemCollection list, BarItem item, bool menu)
        {
            ToolStripItem view;
            List<BarItem> subItems = item.SubItems;
            if (subItems != null) view = menu ? (ToolStripItem)new ToolStripMenuItem() : new ToolStripDropDownButton();
            else if (menu) view = new ToolStripMenuItem();
            else if (item is BarStaticItem) view = new ToolStripLabel();
            else view = new ToolStripButton();
            view.ImageScaling = ToolStripItemImageScaling.None;
            list.Add(view);
            if (subItems != null)
            {
                foreach (BarItem sub in subItems) Add(((ToolStripDropDownItem)view).DropDownItems, sub, true);
            }
            view.Click += delegate { item.RaiseItemClick(); };
            if (followed.Add(item)) item.Changed += OnItemChanged;
            views.Add(new KeyValuePair<BarItem, ToolStripItem>(item, view));
            Apply(item, view);
        }

        private void OnItemChanged(object sender, EventArgs e)
        {
            BarItem item = (BarItem)sender;
            if (item.SubItems != null)
            {
                rebuild();
                return;
            }
            foreach (KeyValuePair<BarItem, ToolStripItem> v in views)
            {
                if (v.Key == item) Apply(item, v.Value);
            }
        }

        private static void Apply(BarItem item, ToolStripItem view)
        {
            if (view.Text != item.Caption) view.Text = item.Caption;
            if (view.Image != item.Glyph) view.Image = item.Glyph;
            bool available = item.Visibility != BarItemVisibility.Never;
            if (view.Available != available) view.Available = available;
            ToolStripItemAlignment alignment = item.Alignment == BarItemLinkAlignment.Right ? ToolStripItemAlignment.Right : ToolStripItemAlignment.Left;
            if (!(view is ToolStripMenuItem) && view.Alignment != alignment) view.Alignment = alignment;
            BarButtonItem button = item as BarButtonItem;
            if (button == null) return;
            if (view is ToolStripButton) ((ToolStripButton)view).Checked = button.Down;
            if (view is ToolStripMenuItem) ((ToolStripMenuItem)view).Checked = button.Down;
        }
    }
}
