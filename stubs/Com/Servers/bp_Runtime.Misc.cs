// Stand-in for bp_Misc of the maker's COM server bp_Runtime: Message shows a dialog whose text is
// "message#button 1#button 2#…" and returns the number of the button clicked (an optional check box text s,
// its state in and out through b); GoToWeb opens one of the suite's web pages (the stand-in's addresses are
// in the reserved .example domain).
using System;
using System.Diagnostics;
using System.Drawing;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace bp_Runtime
{
    [ComImport, Guid("5f65dd9f-5685-44d8-b791-bc1231887fac"), CoClass(typeof(bp_MiscClass))]
    public interface bp_Misc
    {
        int Message(string sText, string sCaption, int nStyle, string sCheckBox, ref bool bChecked);
        void GoToWeb(enumWWW_Contact eContact);
    }

    [ComVisible(true), ProgId("bp_Runtime.bp_Misc")]
    public class bp_MiscClass : bp_Misc
    {
        private static readonly string[] Seiten = { "service", "produkte", "kontakt", "schulung", "bestellung", "" };

        /// <summary>Empty button texts are not shown but keep their number; closing the dialog answers the last button.</summary>
        public int Message(string sText, string sCaption, int nStyle, string sCheckBox, ref bool bChecked)
        {
            string[] t = (sText ?? "").Split('#');
            string[] knoepfe = t.Skip(1).Any(k => k != "") ? t.Skip(1).ToArray() : new[] { "OK" };
            int nErgebnis = Array.FindLastIndex(knoepfe, k => k != "") + 1;
            using (var frm = new Form { Text = sCaption, FormBorderStyle = FormBorderStyle.FixedDialog, MinimizeBox = false, MaximizeBox = false,
                StartPosition = FormStartPosition.CenterScreen, TopMost = (nStyle & 4096) != 0, ShowInTaskbar = false })
            {
                int nArt = nStyle & 0x70;
                Icon ico = nArt == 16 ? SystemIcons.Error : nArt == 32 ? SystemIcons.Question : nArt == 48 ? SystemIcons.Warning : nArt == 64 ? SystemIcons.Information : null;
                int x = ico == null ? 14 : 60;
                if (ico != null) frm.Controls.Add(new PictureBox { Image = ico.ToBitmap(), Bounds = new Rectangle(14, 14, 32, 32) });
                var lbl = new Label { Text = t[0], AutoSize = true, MaximumSize = new Size(480, 0), Location = new Point(x, 20) };
                frm.Controls.Add(lbl);
                int y = Math.Max(lbl.Bottom, 46) + 12, breite = lbl.Right;
                var chk = new CheckBox { Text = sCheckBox, Checked = bChecked, AutoSize = true, Location = new Point(x, y), Visible = !string.IsNullOrEmpty(sCheckBox) };
                frm.Controls.Add(chk);
                if (!string.IsNullOrEmpty(sCheckBox)) { y = chk.Bottom + 12; breite = Math.Max(breite, chk.Right); }
                Button btnLetzter = null;
                int bx = 14;
                for (int i = 0; i < knoepfe.Length; i++)
                {
                    if (knoepfe[i] == "") continue;
                    int n = i + 1;
                    var btn = new Button { Text = knoepfe[i], AutoSize = true, MinimumSize = new Size(88, 26), Location = new Point(bx, y) };
                    btn.Click += (s, e) => { nErgebnis = n; frm.Close(); };
                    frm.Controls.Add(btn);
                    bx = btn.Right + 8;
                    if (frm.AcceptButton == null) frm.AcceptButton = btn;
                    btnLetzter = btn;
                }
                frm.CancelButton = btnLetzter;
                frm.ClientSize = new Size(Math.Max(breite, bx - 8) + 14, y + 26 + 14);
                frm.ShowDialog();
                bChecked = chk.Checked;
            }
            return nErgebnis;
        }

        public void GoToWeb(enumWWW_Contact eContact)
        {
            string sUrl = "https://www.qualevia.example/" + Seiten[(int)eContact];
            try { Process.Start("xdg-open", "\"" + sUrl + "\""); } // the desktop's opener (Mono's shell start runs programs only)
            catch (Exception ex) { MessageBox.Show(sUrl + "\n" + ex.Message, "GoToWeb", MessageBoxButtons.OK, MessageBoxIcon.Exclamation); }
        }
    }
}
