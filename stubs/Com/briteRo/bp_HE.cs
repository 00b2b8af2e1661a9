// Stand-in for the rich-text editor ActiveX control bp_HE of briteRo.ocx (interop declarations in briteRo/): a
// RichTextBox whose document goes in and out as RTF bytes (MemToDoc/DocToMem), that reports user edits as Change
// and Ctrl+S (the document written to sDateiname) as Saved to the advised event sink. Calls from other threads
// are run on the control's thread.
using System;
using System.Text;
using System.Windows.Forms;

namespace briteRo.Ocx
{
    public class bp_HE : RichTextBox
    {
        static readonly Encoding Latin1 = Encoding.GetEncoding(28591);
        bool loading;

        /// <summary>The handle is made on the creating thread, so that calls from other threads can be handed to it.</summary>
        public bp_HE() => CreateHandle();

        /// <summary>The event sink that the host advised, as on the control's connection point.</summary>
        public __bp_HE Sink { get; set; }
        public string sDateiname { get; set; } = "";
        /// <summary>Caption of the editor's own windows; the stand-in opens none.</summary>
        public string sFormCaption { get; set; } = "";

        /// <summary>The selection's text; the caller's marker "$SET_EMPTY$" empties the document instead.</summary>
        public string SelText
        {
            get => OnUi(() => SelectedText);
            set => OnUi(() => { if (value == "$SET_EMPTY$") Load(Clear); else SelectedText = value; return 0; });
        }

        public void InitNewDoc() => OnUi(() => { Load(Clear); return 0; });

        /// <summary>Loads the RTF (or plain text) in abyte, replacing the document or appended to it; false when abyte is empty.</summary>
        public bool MemToDoc(ref Array abyte, bool bAppend = false)
        {
            var s = Latin1.GetString((byte[])abyte ?? new byte[0]);
            return OnUi(() =>
            {
                Load(() =>
                {
                    if (!bAppend) Clear();
                    Select(TextLength, 0);
                    if (s.StartsWith(@"{\rtf")) SelectedRtf = s; else SelectedText = s;
                });
                return s.Length > 0;
            });
        }

        public bool DocToMem(ref Array abyte)
        {
            abyte = Latin1.GetBytes(OnUi(() => Rtf));
            return true;
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            if (!loading) Sink?.Change();
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.Control && e.KeyCode == Keys.S)
            {
                if (sDateiname != "") SaveFile(sDateiname);
                string name = sDateiname; int h = Height, w = Width;
                Sink?.Saved(ref name, ref h, ref w);
                e.SuppressKeyPress = true;
            }
        }

        void Load(Action a) { loading = true; try { a(); } finally { loading = false; } }

        T OnUi<T>(Func<T> f) => InvokeRequired && IsHandleCreated ? (T)Invoke(f) : f();
    }
}
