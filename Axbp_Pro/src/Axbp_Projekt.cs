// The ActiveX wrapper class (aximp's AxHost class) for the control bp_Projekt of bp_Pro. Mono's AxHost can't
// make a window, so this is a managed control that hosts the stand-in control bp_Pro.bp_ProjektClass, returns it
// from GetOcx() and hands its events to Axbp_ProjektEventMulticaster, which raises them here.
namespace Axbp_Pro
{
    using System;
    using System.ComponentModel;
    using System.Windows.Forms;

    /// <summary>
    /// Tells the Windows Forms designer that Change is the default event, the one it wires up when
    /// the control is double-clicked.
    /// </summary>
    [DefaultEvent("Change")]
    public class Axbp_Projekt : Control, ISupportInitialize
    {
        /// <summary>
        /// Created in the constructor, docked to Fill and added as a child, so it covers the
        /// wrapper, and every forwarded member and subscription goes to it.
        /// </summary>
        private bp_Pro.bp_ProjektClass ocx;
        /// <summary>
        /// Holds the multicaster whose methods CreateSink subscribes to the control's events. It is
        /// built with this wrapper, so the events it raises come from here.
        /// </summary>
        private Axbp_ProjektEventMulticaster eventMulticaster;

        /// <summary>
        /// The control must exist before CreateSink runs, because CreateSink subscribes to the
        /// control's events.
        /// </summary>
        public Axbp_Projekt()
        {
            ocx = new bp_Pro.bp_ProjektClass { Dock = DockStyle.Fill };
            Controls.Add(ocx);
            CreateSink();
        }

        /// <summary>
        /// Only stored and returned; nothing applies it to the control.
        /// </summary>
        public AxHost.State OcxState { get; set; }

        public void BeginInit() { }

        public void EndInit() { }

        public object GetOcx() => ocx;

        /// <summary>
        /// Forwards to the control. In the tests, setting this to a SQLite file path lets the
        /// control list the projects in that file.
        /// </summary>
        public string Datenbank
        {
            get => ocx.Datenbank;
            set => ocx.Datenbank = value;
        }

        /// <summary>
        /// Subscribes the multicaster to eight of the control's events. oErr, ProjektNrUpdate,
        /// ElementRenamed and SumGliederung are not subscribed here, so those wrapper events fire
        /// only when the multicaster's methods are called directly, as the tests do.
        /// </summary>
        private void CreateSink()
        {
            eventMulticaster = new Axbp_ProjektEventMulticaster(this);
            ocx.Change += eventMulticaster.Change;
            ocx.ProjektSaved += eventMulticaster.ProjektSaved;
            ocx.ErrorLoad += eventMulticaster.ErrorLoad;
            ocx.ErrorSave += eventMulticaster.ErrorSave;
            ocx.KeyPress += eventMulticaster.KeyPress;
            ocx.MouseDown += eventMulticaster.MouseDown;
            ocx.MouseMove += eventMulticaster.MouseMove;
            ocx.MouseUp += eventMulticaster.MouseUp;
        }

        public event __bp_Projekt_oErrEventHandler oErr;
        public event __bp_Projekt_KeyPressEventHandler KeyPressEvent;
        public event __bp_Projekt_MouseDownEventHandler MouseDownEvent;
        public event __bp_Projekt_MouseMoveEventHandler MouseMoveEvent;
        public event __bp_Projekt_MouseUpEventHandler MouseUpEvent;
        public event __bp_Projekt_ChangeEventHandler Change;
        public event __bp_Projekt_ErrorLoadEventHandler ErrorLoad;
        public event __bp_Projekt_ErrorSaveEventHandler ErrorSave;
        /// <summary>
        /// ProjektNrUpdate uses plain EventHandler because its source method has no arguments.
        /// Every other event has its own delegate and argument type.
        /// </summary>
        public event EventHandler ProjektNrUpdate;
        public event __bp_Projekt_ElementRenamedEventHandler ElementRenamed;
        public event __bp_Projekt_ProjektSavedEventHandler ProjektSaved;
        public event __bp_Projekt_SumGliederungEventHandler SumGliederung;

        /// <summary>
        /// Each RaiseOn method is internal, passes sender on unchanged and does nothing when no
        /// handler is attached. Handlers may assign fields of e, and the tests show the multicaster
        /// copying those values back into its ref arguments.
        /// </summary>
        internal void RaiseOnoErr(object sender, __bp_Projekt_oErrEvent e) => oErr?.Invoke(sender, e);
        internal void RaiseOnKeyPressEvent(object sender, __bp_Projekt_KeyPressEvent e) => KeyPressEvent?.Invoke(sender, e);
        internal void RaiseOnMouseDownEvent(object sender, __bp_Projekt_MouseDownEvent e) => MouseDownEvent?.Invoke(sender, e);
        internal void RaiseOnMouseMoveEvent(object sender, __bp_Projekt_MouseMoveEvent e) => MouseMoveEvent?.Invoke(sender, e);
        internal void RaiseOnMouseUpEvent(object sender, __bp_Projekt_MouseUpEvent e) => MouseUpEvent?.Invoke(sender, e);
        internal void RaiseOnChange(object sender, __bp_Projekt_ChangeEvent e) => Change?.Invoke(sender, e);
        internal void RaiseOnErrorLoad(object sender, __bp_Projekt_ErrorLoadEvent e) => ErrorLoad?.Invoke(sender, e);
        internal void RaiseOnErrorSave(object sender, __bp_Projekt_ErrorSaveEvent e) => ErrorSave?.Invoke(sender, e);
        internal void RaiseOnProjektNrUpdate(object sender, EventArgs e) => ProjektNrUpdate?.Invoke(sender, e);
        internal void RaiseOnElementRenamed(object sender, __bp_Projekt_ElementRenamedEvent e) => ElementRenamed?.Invoke(sender, e);
        internal void RaiseOnProjektSaved(object sender, __bp_Projekt_ProjektSavedEvent e) => ProjektSaved?.Invoke(sender, e);
        internal void RaiseOnSumGliederung(object sender, __bp_Projekt_SumGliederungEvent e) => SumGliederung?.Invoke(sender, e);
    }
}
