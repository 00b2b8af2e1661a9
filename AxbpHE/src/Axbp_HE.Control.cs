// Own code: the wrapper class Axbp_HE that Axbp_HE.cs names but lacks. It is a managed control hosting the editor
// stand-in (stubs/Com/briteRo), since Mono's AxHost can't make a window; GetOcx() returns the hosted editor, whose
// events reach this wrapper's events through Axbp_HEEventMulticaster.
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace AxbpHE
{
    /// <summary>
    /// Hosts a bp_HE editor that fills this control, forwards three string properties and three
    /// document methods to it, and re-raises the editor's events as its own through the RaiseOn
    /// methods.
    /// </summary>
    public class Axbp_HE : Control, ISupportInitialize
    {
        readonly briteRo.Ocx.bp_HE ocx = new briteRo.Ocx.bp_HE { Dock = DockStyle.Fill };

        public Axbp_HE()
        {
            // The sink gets this wrapper so it can call the RaiseOn methods. It is set in the
            // constructor, so it is in place from construction on.
            ocx.Sink = new Axbp_HEEventMulticaster(this);
            Controls.Add(ocx);
        }

        public AxHost.State OcxState { get; set; }
        public object GetOcx() => ocx;
        public void BeginInit() { }
        public void EndInit() { }

        public string sFormCaption { get => ocx.sFormCaption; set => ocx.sFormCaption = value; }
        public string sDateiname { get => ocx.sDateiname; set => ocx.sDateiname = value; }
        public string SelText { get => ocx.SelText; set => ocx.SelText = value; }
        /// <summary>
        /// bAppend is optional with a default of false for COM-style callers, but it is handed to
        /// the editor by value, so this method never writes it back. abyte is passed by ref, so an
        /// array the editor assigns reaches the caller.
        /// </summary>
        public bool MemToDoc(ref Array abyte, [Optional, DefaultParameterValue(false)] ref bool bAppend) => ocx.MemToDoc(ref abyte, bAppend);
        public bool DocToMem(ref Array abyte) => ocx.DocToMem(ref abyte);
        public void InitNewDoc() => ocx.InitNewDoc();

        /// <summary>
        /// Six events carry plain EventArgs; the other four use their own delegate and argument
        /// types.
        /// </summary>
        public event EventHandler Change, ClickEvent, ErrorLoad, ErrorSave, Style, PleaseSetFocus;
        public event __bp_HE_SavedEventHandler Saved;
        public event __bp_HE_GetBietertextEventHandler GetBietertext;
        public event __bp_HE_ErweiterteBearbeitungEventHandler ErweiterteBearbeitung;
        public event __bp_HE_GetInfoFeldAssistentEventHandler GetInfoFeldAssistent;

        /// <summary>
        /// Each RaiseOn method is internal, so only code in this assembly raises the events. It
        /// passes sender on unchanged and does nothing when no handler is attached.
        /// </summary>
        internal void RaiseOnChange(object sender, EventArgs e) => Change?.Invoke(sender, e);
        internal void RaiseOnClickEvent(object sender, EventArgs e) => ClickEvent?.Invoke(sender, e);
        internal void RaiseOnErrorLoad(object sender, EventArgs e) => ErrorLoad?.Invoke(sender, e);
        internal void RaiseOnErrorSave(object sender, EventArgs e) => ErrorSave?.Invoke(sender, e);
        internal void RaiseOnStyle(object sender, EventArgs e) => Style?.Invoke(sender, e);
        internal void RaiseOnPleaseSetFocus(object sender, EventArgs e) => PleaseSetFocus?.Invoke(sender, e);
        internal void RaiseOnSaved(object sender, __bp_HE_SavedEvent e) => Saved?.Invoke(sender, e);
        internal void RaiseOnGetBietertext(object sender, __bp_HE_GetBietertextEvent e) => GetBietertext?.Invoke(sender, e);
        internal void RaiseOnErweiterteBearbeitung(object sender, __bp_HE_ErweiterteBearbeitungEvent e) => ErweiterteBearbeitung?.Invoke(sender, e);
        internal void RaiseOnGetInfoFeldAssistent(object sender, __bp_HE_GetInfoFeldAssistentEvent e) => GetInfoFeldAssistent?.Invoke(sender, e);
    }
}
