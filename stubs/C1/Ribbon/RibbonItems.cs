// Stand-in for ComponentOne's ribbon items (C1.Win.C1Ribbon: buttons, toggle buttons, check boxes, menus,
// labels, separators, groups, tabs, toolbars, application menu), shown as WinForms tool-strip items.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using SWF = System.Windows.Forms;

namespace C1.Win.C1Ribbon
{
    public enum TextImageRelation { ImageBeforeText }
    public enum SupportedGroupSizing { LargeImageOnly }

    /// <summary>A list that tells its owner when it changes.</summary>
    public class RibbonCollection<T> : Collection<T>
    {
        readonly Action changed;
        internal RibbonCollection(Action changed) { this.changed = changed; }
        protected override void InsertItem(int index, T item) { base.InsertItem(index, item); changed?.Invoke(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); changed?.Invoke(); }
        protected override void ClearItems() { base.ClearItems(); changed?.Invoke(); }
    }

    public class RibbonItem : Component
    {
        string text = "", toolTip;
        bool enabled = true, visible = true;
        Font font;
        Image smallImage, largeImage;
        readonly List<ToolStripItem> views = new List<ToolStripItem>();

        public string Name { get; set; }
        public object Tag { get; set; }
        /// <summary>
        /// CanBeAddedToQat is only stored here: there is no menu for adding items to the
        /// quick-access toolbar, which C1Ribbon offers for items that allow it.
        /// </summary>
        public bool CanBeAddedToQat { get; set; }
        public string Text { get => text; set { text = value ?? ""; Sync(); } }
        public bool Enabled { get => enabled; set { enabled = value; Sync(); } }
        public bool Visible { get => visible; set { visible = value; Sync(); } }
        public string ToolTip { get => toolTip; set { toolTip = value; Sync(); } }
        public Font Font { get => font; set { font = value; Sync(); } }
        public Image SmallImage { get => smallImage; set { smallImage = value; Sync(); } }
        public Image LargeImage { get => largeImage; set { largeImage = value; Sync(); } }
        public event EventHandler Click;

        internal virtual bool IsLarge => largeImage != null;
        internal virtual void PerformClick() => Click?.Invoke(this, EventArgs.Empty);

        /// <summary>Creates one more view of this item; <paramref name="clicked"/> runs when the user clicks it.</summary>
        internal ToolStripItem View(bool inMenu, bool large, Action<RibbonItem> clicked)
        {
            var v = CreateView(inMenu, clicked);
            if (large) { v.TextImageRelation = SWF.TextImageRelation.ImageAboveText; v.ImageScaling = ToolStripItemImageScaling.None; }
            else v.TextImageRelation = SWF.TextImageRelation.ImageBeforeText;
            if (clicked != null && !(this is RibbonMenu))
                v.Click += (s, e) => clicked(this);
            views.RemoveAll(x => x.IsDisposed);
            views.Add(v);
            Update(v);
            return v;
        }

        protected virtual ToolStripItem CreateView(bool inMenu, Action<RibbonItem> clicked) =>
            inMenu ? new ToolStripMenuItem() : new ToolStripButton();

        internal IEnumerable<ToolStripItem> Views => views.Where(v => !v.IsDisposed).ToList();

        internal virtual void Sync()
        {
            foreach (var v in Views) Update(v);
        }

        internal virtual void Update(ToolStripItem v)
        {
            v.Text = text;
            v.Enabled = enabled;
            v.Available = visible;
            v.ToolTipText = toolTip;
            if (font != null) v.Font = font;
            v.Image = v.TextImageRelation == SWF.TextImageRelation.ImageAboveText ? largeImage ?? smallImage : smallImage ?? largeImage;
        }

        /// <summary>Replaces the content of a strip or drop-down by fresh views of the items.</summary>
        internal static void Fill(ToolStripItemCollection target, IEnumerable<RibbonItem> items, bool inMenu, Action<RibbonItem> clicked)
        {
            var old = target.Cast<ToolStripItem>().ToList();
            target.Clear();
            old.ForEach(i => i.Dispose());
            foreach (var it in items) target.Add(it.View(inMenu, false, clicked));
        }
    }

    public class RibbonButton : RibbonItem
    {
        public Keys ShortcutKeys { get; set; }
        public string ShortcutKeyDisplayString { get; set; }
        /// <summary>
        /// TextImageRelation and SupportedGroupSizing are only stored here: an item is drawn large
        /// whenever it has a LargeImage, and groups never shrink, whereas C1Ribbon lays items out
        /// by these settings.
        /// </summary>
        public TextImageRelation TextImageRelation { get; set; }
        public SupportedGroupSizing SupportedGroupSizing { get; set; }

        internal override void Update(ToolStripItem v)
        {
            base.Update(v);
            if (v is ToolStripMenuItem m) m.ShortcutKeyDisplayString = ShortcutKeyDisplayString;
        }
    }

    public class RibbonToggleButton : RibbonButton
    {
        bool pressed;
        public bool Pressed { get => pressed; set { pressed = value; Sync(); } }

        internal override void PerformClick() { Pressed = !pressed; base.PerformClick(); }

        internal override void Update(ToolStripItem v)
        {
            base.Update(v);
            if (v is ToolStripButton b) b.Checked = pressed;
            else if (v is ToolStripMenuItem m) m.Checked = pressed;
        }
    }

    public class RibbonCheckBox : RibbonItem
    {
        bool isChecked;
        public bool SelectableInListItem { get; set; }
        public event EventHandler CheckedChanged;

        public bool Checked
        {
            get => isChecked;
            set { if (isChecked == value) return; isChecked = value; Sync(); CheckedChanged?.Invoke(this, EventArgs.Empty); }
        }

        internal override bool IsLarge => false;
        internal override void PerformClick() { Checked = !isChecked; base.PerformClick(); }

        static readonly Image[] glyphs = { Glyph(ButtonState.Normal), Glyph(ButtonState.Checked) };

        static Image Glyph(ButtonState state)
        {
            var b = new Bitmap(13, 13);
            using (var g = Graphics.FromImage(b)) ControlPaint.DrawCheckBox(g, 0, 0, 13, 13, state | ButtonState.Flat);
            return b;
        }

        internal override void Update(ToolStripItem v)
        {
            base.Update(v);
            if (v is ToolStripMenuItem m) m.Checked = isChecked;
            else v.Image = glyphs[isChecked ? 1 : 0];
        }
    }

    public class RibbonLabel : RibbonItem
    {
        internal override bool IsLarge => false;
        protected override ToolStripItem CreateView(bool inMenu, Action<RibbonItem> clicked) => new ToolStripStatusLabel();
    }

    public class RibbonSeparator : RibbonItem
    {
        protected override ToolStripItem CreateView(bool inMenu, Action<RibbonItem> clicked) => new ToolStripSeparator();
    }

    public class RibbonMenu : RibbonItem
    {
        /// <summary>Items added later (as to a menu already on the QAT) show up in its drop-downs.</summary>
        public RibbonMenu()
        {
            Items = new RibbonCollection<RibbonItem>(() =>
            {
                foreach (ToolStripDropDownItem v in Views) Fill(v.DropDownItems, Items, true, (Action<RibbonItem>)v.Tag);
            });
        }

        public RibbonCollection<RibbonItem> Items { get; }

        protected override ToolStripItem CreateView(bool inMenu, Action<RibbonItem> clicked)
        {
            ToolStripDropDownItem v = inMenu ? new ToolStripMenuItem() : new ToolStripDropDownButton();
            v.Tag = clicked;
            Fill(v.DropDownItems, Items, true, clicked);
            return v;
        }
    }

    public class RibbonGroup : RibbonItem
    {
        Control panel;
        /// <summary>
        /// The group's Items list has no change callback, so items added or removed after the group
        /// is shown appear only when the tab's groups are built again, whereas C1Ribbon updates at
        /// once.
        /// </summary>
        public RibbonGroup() { Items = new RibbonCollection<RibbonItem>(null); }
        public RibbonCollection<RibbonItem> Items { get; }

        /// <summary>The group as a captioned panel: large items get a column each, small ones stack three to a column.</summary>
        internal Control Build(Action<RibbonItem> clicked)
        {
            var box = new Panel { BorderStyle = BorderStyle.FixedSingle, Margin = new Padding(2), Height = C1Ribbon.GroupHeight };
            ToolStrip col = null;
            int x = 1;
            void Place() { if (col == null) return; col.Bounds = new Rectangle(x, 1, col.GetPreferredSize(Size.Empty).Width, box.Height - 20); x += col.Width; col = null; }
            foreach (var it in Items)
            {
                bool large = it.IsLarge;
                if (it is RibbonSeparator || large || col?.Items.Count == 3) Place();
                if (it is RibbonSeparator) continue;
                if (col == null) box.Controls.Add(col = C1Ribbon.NewStrip(true));
                var v = it.View(false, large, clicked);
                if (!large) v.Margin = Padding.Empty; // three small items fit the column's height
                col.Items.Add(v);
                if (large) Place();
            }
            Place();
            var caption = new Label { Text = Text, Dock = DockStyle.Bottom, Height = 16, TextAlign = ContentAlignment.MiddleCenter, ForeColor = Color.DimGray };
            box.Controls.Add(caption);
            box.Width = Math.Max(x + 3, TextRenderer.MeasureText(Text, caption.Font).Width + 10);
            panel = box;
            Sync();
            return box;
        }

        internal override void Sync()
        {
            base.Sync();
            if (panel == null || panel.IsDisposed) return;
            panel.Visible = Visible;
            panel.Enabled = Enabled;
        }
    }

    public class RibbonTab : RibbonItem
    {
        /// <summary>
        /// Groups added to or removed from a tab after the ribbon is shown appear only at the next
        /// rebuild or tab click, since this list has no change callback; C1Ribbon updates at once.
        /// </summary>
        public RibbonTab() { Groups = new RibbonCollection<RibbonGroup>(null); }
        public RibbonCollection<RibbonGroup> Groups { get; }
    }

    public class RibbonApplicationMenu : RibbonItem
    {
        public RibbonApplicationMenu() { LeftPaneItems = new RibbonCollection<RibbonItem>(null); }
        public RibbonCollection<RibbonItem> LeftPaneItems { get; }
        /// <summary>
        /// DropDownWidth and Win7Look are only stored here: the application menu is a plain
        /// drop-down of the left pane items, whereas C1Ribbon sizes and styles its menu by them.
        /// </summary>
        public int DropDownWidth { get; set; }
        public bool Win7Look { get; set; }
        public event EventHandler DoubleClick;
        internal void PerformDoubleClick() => DoubleClick?.Invoke(this, EventArgs.Empty);
    }

    public class RibbonQat : RibbonItem
    {
        bool belowRibbon;
        internal C1Ribbon Owner;
        public RibbonQat() { Items = new RibbonCollection<RibbonItem>(() => Owner?.Rebuild()); }
        public RibbonCollection<RibbonItem> Items { get; }
        public bool BelowRibbon { get => belowRibbon; set { belowRibbon = value; Owner?.Rebuild(); } }
    }

    public class RibbonConfigToolBar : RibbonItem
    {
        public RibbonConfigToolBar() { Items = new RibbonCollection<RibbonItem>(null); }
        public RibbonCollection<RibbonItem> Items { get; }
    }

    public class RibbonTopToolBar : RibbonItem { }
    public class RibbonBottomToolBar : RibbonItem { }
}
