// Stand-in for ComponentOne's C1Ribbon, C1RibbonForm and C1StatusBar (C1.Win.C1Ribbon), written on WinForms:
// the ribbon is a control docked on top with a quick-access strip, a tab strip (application menu, tabs,
// config toolbar) and the captioned groups of the selected tab; the status bar is a StatusStrip.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace C1.Framework
{
    public enum AutoSizeElement { None, Width }
}

namespace C1.Win.C1Ribbon
{
    public enum VisualStyle { Office2007Blue }

    public class RibbonEventArgs : EventArgs
    {
        public RibbonEventArgs(RibbonItem item) { Item = item; }
        public RibbonItem Item { get; }
    }

    /// <summary>A form whose ribbons answer their buttons' ShortcutKeys.</summary>
    public class C1RibbonForm : Form
    {
        /// <summary>
        /// VisualStyleHolder is only stored here; the form keeps the standard window frame, whereas
        /// C1RibbonForm draws a ribbon-styled frame and caption.
        /// </summary>
        public VisualStyle VisualStyleHolder { get; set; }

        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
            foreach (Control c in Controls)
                if (c is C1Ribbon r && r.DoShortcut(keyData)) return true;
            return base.ProcessCmdKey(ref msg, keyData);
        }
    }

    public class C1Ribbon : Control, ISupportInitialize
    {
        readonly ToolStrip qatStrip = NewStrip(false), tabStrip = NewStrip(false);
        internal const int GroupHeight = 92;
        readonly FlowLayoutPanel groupArea = new FlowLayoutPanel { Dock = DockStyle.Top, WrapContents = false, AutoScroll = true, BackColor = Color.AliceBlue };
        RibbonQat qat;
        RibbonTab selected;
        bool minimized, initializing;

        public C1Ribbon()
        {
            Dock = DockStyle.Top;
            TabStop = false;
            SetStyle(ControlStyles.Selectable, true);
            Tabs = new RibbonCollection<RibbonTab>(Rebuild);
            QatHolder = new RibbonQat();
            tabStrip.Dock = DockStyle.Top;
            Controls.AddRange(new Control[] { groupArea, tabStrip, qatStrip });
        }

        public RibbonCollection<RibbonTab> Tabs { get; }
        public RibbonQat Qat => qat;
        public RibbonQat QatHolder { get => qat; set { if (qat != null) qat.Owner = null; qat = value; qat.Owner = this; Rebuild(); } }
        public RibbonApplicationMenu ApplicationMenuHolder { get; set; }
        public RibbonConfigToolBar ConfigToolBarHolder { get; set; }
        public RibbonTopToolBar TopToolBarHolder { get; set; }
        public RibbonBottomToolBar BottomToolBarHolder { get; set; }
        public C1.Framework.AutoSizeElement AutoSizeElement { get; set; }
        public bool Minimized { get => minimized; set { minimized = value; ShowGroups(); } }
        public event EventHandler<RibbonEventArgs> RibbonEvent;

        public void BeginInit() => initializing = true;
        public void EndInit() { initializing = false; Rebuild(); }

        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); Rebuild(); }

        internal static ToolStrip NewStrip(bool vertical) => new ToolStrip
        {
            GripStyle = ToolStripGripStyle.Hidden, CanOverflow = false, AutoSize = true, Dock = vertical ? DockStyle.None : DockStyle.Top,
            LayoutStyle = vertical ? ToolStripLayoutStyle.VerticalStackWithOverflow : ToolStripLayoutStyle.HorizontalStackWithOverflow,
            RenderMode = vertical ? ToolStripRenderMode.System : ToolStripRenderMode.Professional, Margin = Padding.Empty
        };

        /// <summary>A click on an item: the ribbon takes the focus first, as the real one does.</summary>
        void Clicked(RibbonItem item)
        {
            Focus();
            item.PerformClick();
            RibbonEvent?.Invoke(this, new RibbonEventArgs(item));
        }

        IEnumerable<RibbonItem> AllItems()
        {
            IEnumerable<RibbonItem> Deep(IEnumerable<RibbonItem> items) =>
                items.SelectMany(i => new[] { i }.Concat(i is RibbonMenu m ? Deep(m.Items) : Enumerable.Empty<RibbonItem>()));
            var roots = Tabs.SelectMany(t => t.Groups).SelectMany(g => g.Items).Concat(qat.Items);
            if (ApplicationMenuHolder != null) roots = roots.Concat(ApplicationMenuHolder.LeftPaneItems);
            if (ConfigToolBarHolder != null) roots = roots.Concat(ConfigToolBarHolder.Items);
            return Deep(roots);
        }

        internal bool DoShortcut(Keys keys)
        {
            var b = AllItems().OfType<RibbonButton>().FirstOrDefault(i => i.ShortcutKeys == keys && i.ShortcutKeys != Keys.None && i.Enabled);
            if (b == null) return false;
            b.PerformClick();
            RibbonEvent?.Invoke(this, new RibbonEventArgs(b));
            return true;
        }

        internal void Rebuild()
        {
            if (initializing) return;
            SuspendLayout();
            if (selected == null || !Tabs.Contains(selected)) selected = Tabs.FirstOrDefault();
            RibbonItem.Fill(qatStrip.Items, qat.Items, false, Clicked);
            qatStrip.Dock = qat.BelowRibbon ? DockStyle.Bottom : DockStyle.Top;
            qatStrip.Visible = qat.Items.Count > 0;

            // A click on a tab of a minimized ribbon expands it for good here, while C1Ribbon
            // keeps it minimized and shows the tab's groups only as a pop-up.
            RibbonItem.Fill(tabStrip.Items, Tabs, false, t => { selected = (RibbonTab)t; minimized = false; ShowGroups(); });
            for (int i = 0; i < Tabs.Count; i++)
            {
                var b = tabStrip.Items[i];
                b.Tag = Tabs[i];
                b.DoubleClickEnabled = true;
                b.DoubleClick += (s, e) => Minimized = !minimized;
            }
            var app = ApplicationMenuHolder;
            if (app != null)
            {
                var menu = new ToolStripDropDownButton(app.Text) { ShowDropDownArrow = false, BackColor = Color.SteelBlue, ForeColor = Color.White };
                RibbonItem.Fill(menu.DropDownItems, app.LeftPaneItems, true, Clicked);
                menu.DropDownOpening += (s, e) => RibbonItem.Fill(menu.DropDownItems, app.LeftPaneItems, true, Clicked);
                int lastClick = Environment.TickCount - 10000;
                menu.Click += (s, e) =>
                {
                    // The first click opens the menu, so a second one within the double-click time is the double click.
                    int now = Environment.TickCount;
                    if (now - lastClick <= SystemInformation.DoubleClickTime) { menu.HideDropDown(); app.PerformDoubleClick(); now -= 10000; }
                    lastClick = now;
                };
                tabStrip.Items.Insert(0, menu);
            }
            if (ConfigToolBarHolder != null)
                foreach (var it in ConfigToolBarHolder.Items)
                {
                    var v = it.View(false, false, Clicked);
                    v.Alignment = ToolStripItemAlignment.Right;
                    tabStrip.Items.Add(v);
                }
            ResumeLayout();
            ShowGroups();
        }

        void ShowGroups()
        {
            if (initializing) return;
            foreach (ToolStripItem b in tabStrip.Items)
                if (b is ToolStripButton tb && tb.Tag is RibbonTab t) tb.Checked = t == selected;
            var old = groupArea.Controls.Cast<Control>().ToList();
            groupArea.Controls.Clear();
            old.ForEach(c => c.Dispose());
            if (selected != null)
                foreach (var g in selected.Groups) groupArea.Controls.Add(g.Build(Clicked));
            // Groups that do not fit the width get a scroll bar here, whereas C1Ribbon shrinks or
            // collapses groups to fit.
            bool scroll = groupArea.Controls.Cast<Control>().Sum(c => c.Width + 4) > Width;
            groupArea.Height = GroupHeight + 6 + (scroll ? SystemInformation.HorizontalScrollBarHeight : 0);
            groupArea.Visible = !minimized;
            Height = tabStrip.Height + (qatStrip.Visible ? qatStrip.Height : 0) + (minimized ? 0 : groupArea.Height);
        }
    }

    /// <summary>Status bar: the left pane items, then the right pane items at the right end.</summary>
    public class C1StatusBar : StatusStrip, ISupportInitialize
    {
        bool initializing;

        public C1StatusBar()
        {
            LeftPaneItems = new RibbonCollection<RibbonItem>(Rebuild);
            RightPaneItems = new RibbonCollection<RibbonItem>(Rebuild);
        }

        public RibbonCollection<RibbonItem> LeftPaneItems { get; }
        public RibbonCollection<RibbonItem> RightPaneItems { get; }
        public C1.Framework.AutoSizeElement AutoSizeElement { get; set; }

        public void BeginInit() => initializing = true;
        public void EndInit() { initializing = false; Rebuild(); }

        void Rebuild()
        {
            if (initializing) return;
            RibbonItem.Fill(Items, LeftPaneItems, false, null);
            Items.Add(new ToolStripStatusLabel { Spring = true });
            foreach (var it in RightPaneItems)
            {
                var v = it.View(false, false, null);
                if (v is ToolStripStatusLabel l) l.BorderSides = ToolStripStatusLabelBorderSides.Left;
                Items.Add(v);
            }
        }
    }
}
