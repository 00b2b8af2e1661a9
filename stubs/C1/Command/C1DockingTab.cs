// Stand-in for ComponentOne's C1DockingTab and C1DockingTabPage (C1.Win.C1Command), written on the WinForms TabControl.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1Command
{
    public enum VisualStyle { Custom, Office2007Blue, Office2010Blue }
    public enum TabTextDirectionEnum { Horizontal }

    public class C1DockingTab : TabControl, ISupportInitialize
    {
        bool tabsCanFocus = true;

        public C1DockingTab() { DrawMode = TabDrawMode.OwnerDrawFixed; }

        public new C1DockingTabPage SelectedTab { get => base.SelectedTab as C1DockingTabPage; set => base.SelectedTab = value; }
        public bool SelectedTabBold { get; set; }
        public int TabsSpacing { get; set; }
        public TabTextDirectionEnum TextDirection { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public VisualStyle VisualStyleBase { get; set; }

        /// <summary>False: a click on a tab leaves the focus where it is.</summary>
        public bool TabsCanFocus { get => tabsCanFocus; set { tabsCanFocus = value; SetStyle(ControlStyles.Selectable, value); } }

        /// <summary>Tabs on the left or right get one fixed size, so that a column of short captions fits.</summary>
        protected override void OnCreateControl()
        {
            base.OnCreateControl();
            if (Alignment < TabAlignment.Left) return;
            SizeMode = TabSizeMode.Fixed;
            ItemSize = new Size(Font.Height + 6, 24);
        }

        /// <summary>Captions stay horizontal on every side; the selected one is bold when SelectedTabBold is set.</summary>
        protected override void OnDrawItem(DrawItemEventArgs e)
        {
            var page = TabPages[e.Index];
            var r = e.Bounds;
            if (ImageList != null && page.ImageIndex >= 0)
            {
                ImageList.Draw(e.Graphics, r.X + 3, r.Y + (r.Height - ImageList.ImageSize.Height) / 2, page.ImageIndex);
                r = new Rectangle(r.X + ImageList.ImageSize.Width + 3, r.Y, r.Width - ImageList.ImageSize.Width - 3, r.Height);
            }
            using (var bold = new Font(Font, FontStyle.Bold))
                TextRenderer.DrawText(e.Graphics, page.Text, SelectedTabBold && e.Index == SelectedIndex ? bold : Font, r, ForeColor,
                    TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.NoClipping);
            base.OnDrawItem(e);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    public class C1DockingTabPage : TabPage
    {
        Image image;

        /// <summary>The tab's picture; the same object is handed back (callers mark it through its Tag).</summary>
        public Image Image { get => image; set { image = value; ShowImage(); } }

        protected override void OnParentChanged(EventArgs e) { base.OnParentChanged(e); ShowImage(); }

        void ShowImage()
        {
            if (!(Parent is TabControl tabs)) return;
            if (image == null) { ImageIndex = -1; return; }
            if (tabs.ImageList == null) tabs.ImageList = new ImageList { ColorDepth = ColorDepth.Depth32Bit };
            tabs.ImageList.Images.Add(image);
            ImageIndex = tabs.ImageList.Images.Count - 1;
        }
    }
}
