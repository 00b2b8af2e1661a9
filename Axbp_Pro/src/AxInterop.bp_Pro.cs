#pragma warning disable 1591

namespace Axbp_Pro
{
    using System;
    using System.Windows.Forms;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Holds the error object of the oErr callback. The field is public and writable, so a handler
    /// can replace the object the caller receives.
    /// </summary>
    public class __bp_Projekt_oErrEvent {
        
        public __bp_Projekt_oErrEvent(System.Object oErr) {
            this.oErr = oErr;
        }
        
        public System.Object oErr;
    }

    /// <summary>
    /// The field is mutable on purpose: KeyPress reads it back after the handlers run.
    /// </summary>
    public class __bp_Projekt_KeyPressEvent {
        
        public __bp_Projekt_KeyPressEvent(System.Int16 keyAscii) {
            this.keyAscii = keyAscii;
        }
        
        public System.Int16 keyAscii;
    }

    /// <summary>
    /// Like the MouseMove and MouseUp classes, holds button, shift and the x/y position as the
    /// callback passed them; the multicaster copies any handler changes back.
    /// </summary>
    public class __bp_Projekt_MouseDownEvent {
        
        public __bp_Projekt_MouseDownEvent(System.Int16 button, System.Int16 shift, System.Single x, System.Single y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
        
        public System.Int16 button;
        
        public System.Int16 shift;
        
        public System.Single x;
        
        public System.Single y;
    }

    public class __bp_Projekt_MouseMoveEvent {
        
        public __bp_Projekt_MouseMoveEvent(System.Int16 button, System.Int16 shift, System.Single x, System.Single y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
        
        public System.Int16 button;
        
        public System.Int16 shift;
        
        public System.Single x;
        
        public System.Single y;
    }

    public class __bp_Projekt_MouseUpEvent {
        
        public __bp_Projekt_MouseUpEvent(System.Int16 button, System.Int16 shift, System.Single x, System.Single y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
        
        public System.Int16 button;
        
        public System.Int16 shift;
        
        public System.Single x;
        
        public System.Single y;
    }

    /// <summary>
    /// lProjID is copied back into the caller's ref argument after dispatch.
    /// </summary>
    public class __bp_Projekt_ChangeEvent {
        
        public __bp_Projekt_ChangeEvent(System.Int32 lProjID) {
            this.lProjID = lProjID;
        }
        
        public System.Int32 lProjID;
    }

    public class __bp_Projekt_ErrorLoadEvent {
        
        public __bp_Projekt_ErrorLoadEvent(System.Object oErr) {
            this.oErr = oErr;
        }
        
        public System.Object oErr;
    }

    public class __bp_Projekt_ErrorSaveEvent {
        
        public __bp_Projekt_ErrorSaveEvent(System.Object oErr) {
            this.oErr = oErr;
        }
        
        public System.Object oErr;
    }

    /// <summary>
    /// Carries the element type and its old and new Kuerzel values as three separate strings; a
    /// handler may overwrite any of them.
    /// </summary>
    public class __bp_Projekt_ElementRenamedEvent {
        
        public __bp_Projekt_ElementRenamedEvent(System.String sTyp, System.String sKuerzelAlt, System.String sKuerzelNeu) {
            this.sTyp = sTyp;
            this.sKuerzelAlt = sKuerzelAlt;
            this.sKuerzelNeu = sKuerzelNeu;
        }
        
        public System.String sTyp;
        
        public System.String sKuerzelAlt;
        
        public System.String sKuerzelNeu;
    }

    /// <summary>
    /// Bundles the saved project's id, number, description, the new and changed flags, and sD in
    /// one object, so a single handler call sees them together.
    /// </summary>
    public class __bp_Projekt_ProjektSavedEvent {
        
        public __bp_Projekt_ProjektSavedEvent(System.Int32 lId, System.String sProNr, System.String sProBez, System.Boolean bNeu, System.Boolean bNrChanged, System.Boolean bBezChanged, System.Boolean bGroesseChanged, System.String sD) {
            this.lId = lId;
            this.sProNr = sProNr;
            this.sProBez = sProBez;
            this.bNeu = bNeu;
            this.bNrChanged = bNrChanged;
            this.bBezChanged = bBezChanged;
            this.bGroesseChanged = bGroesseChanged;
            this.sD = sD;
        }
        
        public System.Int32 lId;
        
        public System.String sProNr;
        
        public System.String sProBez;
        
        public System.Boolean bNeu;
        
        public System.Boolean bNrChanged;
        
        public System.Boolean bBezChanged;
        
        public System.Boolean bGroesseChanged;
        
        public System.String sD;
    }

    public class __bp_Projekt_SumGliederungEvent {
        
        public __bp_Projekt_SumGliederungEvent(System.String sSumArt) {
            this.sSumArt = sSumArt;
        }
        
        public System.String sSumArt;
    }

    /// <summary>
    /// With ClassInterfaceType.None, COM clients see only the implemented __bp_Projekt interface
    /// and no class interface for this type.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class Axbp_ProjektEventMulticaster : bp_Pro.__bp_Projekt
    {
        
        /// <summary>
        /// Every callback forwards to this object. It is set once in the constructor and never
        /// checked for null, so a null parent throws on the first callback.
        /// </summary>
        Axbp_Projekt parent;
        
        public Axbp_ProjektEventMulticaster(Axbp_Projekt parent)
        {
            this.parent = parent;
        }
        
        /// <summary>
        /// If RaiseOnoErr throws, the write-back on the next line never runs and the caller keeps
        /// its original oErr.
        /// </summary>
        public virtual void oErr(ref System.Object oErr)
        {
			__bp_Projekt_oErrEvent e = new __bp_Projekt_oErrEvent(oErr);
            parent.RaiseOnoErr(parent, e);
			oErr = e.oErr;
        }
        
        /// <summary>
        /// The code is copied in, dispatched, then copied out. For example, if the caller passes 97
        /// and a handler sets e.keyAscii to 0, the caller's keyAscii becomes 0 after the call.
        /// </summary>
        public virtual void KeyPress(ref System.Int16 keyAscii)
        {
			__bp_Projekt_KeyPressEvent e = new __bp_Projekt_KeyPressEvent(keyAscii);
            parent.RaiseOnKeyPressEvent(parent, e);
			keyAscii = e.keyAscii;
        }
        
        /// <summary>
        /// All four values are written back in the same order as the constructor arguments. A
        /// handler can therefore change the reported position as well as the button and shift
        /// state.
        /// </summary>
        public virtual void MouseDown(ref System.Int16 button, ref System.Int16 shift, ref System.Single x, ref System.Single y)
        {
			__bp_Projekt_MouseDownEvent e = new __bp_Projekt_MouseDownEvent(button, shift, x, y);
            parent.RaiseOnMouseDownEvent(parent, e);
			button = e.button;
			shift = e.shift;
			x = e.x;
			y = e.y;
        }
        
        /// <summary>
        /// Works the same way as MouseDown, but with the MouseMove argument class and the
        /// RaiseOnMouseMoveEvent method.
        /// </summary>
        public virtual void MouseMove(ref System.Int16 button, ref System.Int16 shift, ref System.Single x, ref System.Single y)
        {
			__bp_Projekt_MouseMoveEvent e = new __bp_Projekt_MouseMoveEvent(button, shift, x, y);
            parent.RaiseOnMouseMoveEvent(parent, e);
			button = e.button;
			shift = e.shift;
			x = e.x;
			y = e.y;
        }
        
        public virtual void MouseUp(ref System.Int16 button, ref System.Int16 shift, ref System.Single x, ref System.Single y)
        {
			__bp_Projekt_MouseUpEvent e = new __bp_Projekt_MouseUpEvent(button, shift, x, y);
            parent.RaiseOnMouseUpEvent(parent, e);
			button = e.button;
			shift = e.shift;
			x = e.x;
			y = e.y;
        }
        
        /// <summary>
        /// The project id goes through the argument object, so a handler that changes e.lProjID
        /// changes the value the caller sees.
        /// </summary>
        public virtual void Change(ref System.Int32 lProjID)
        {
			__bp_Projekt_ChangeEvent e = new __bp_Projekt_ChangeEvent(lProjID);
            parent.RaiseOnChange(parent, e);
			lProjID = e.lProjID;
        }
        
        /// <summary>
        /// ErrorLoad and ErrorSave each have their own argument class, so handlers can tell a load
        /// error from a save error, though both carry one object.
        /// </summary>
        public virtual void ErrorLoad(ref System.Object oErr)
        {
			__bp_Projekt_ErrorLoadEvent e = new __bp_Projekt_ErrorLoadEvent(oErr);
            parent.RaiseOnErrorLoad(parent, e);
			oErr = e.oErr;
        }
        
        public virtual void ErrorSave(ref System.Object oErr)
        {
			__bp_Projekt_ErrorSaveEvent e = new __bp_Projekt_ErrorSaveEvent(oErr);
            parent.RaiseOnErrorSave(parent, e);
			oErr = e.oErr;
        }
        
        /// <summary>
        /// There are no arguments to pass, so a new EventArgs is sent and nothing is copied back.
        /// </summary>
        public virtual void ProjektNrUpdate()
        {
			System.EventArgs e = new System.EventArgs();
            parent.RaiseOnProjektNrUpdate(parent, e);
        }
        
        /// <summary>
        /// All three strings are written back, including sTyp, so a handler can also rewrite the
        /// element type.
        /// </summary>
        public virtual void ElementRenamed(ref System.String sTyp, ref System.String sKuerzelAlt, ref System.String sKuerzelNeu)
        {
			__bp_Projekt_ElementRenamedEvent e = new __bp_Projekt_ElementRenamedEvent(sTyp, sKuerzelAlt, sKuerzelNeu);
            parent.RaiseOnElementRenamed(parent, e);
			sTyp = e.sTyp;
			sKuerzelAlt = e.sKuerzelAlt;
			sKuerzelNeu = e.sKuerzelNeu;
        }
        
        /// <summary>
        /// All eight values are written back even if no handler changed them, so unchanged fields
        /// just keep their input values.
        /// </summary>
        public virtual void ProjektSaved(ref System.Int32 lId, ref System.String sProNr, ref System.String sProBez, ref System.Boolean bNeu, ref System.Boolean bNrChanged, ref System.Boolean bBezChanged, ref System.Boolean bGroesseChanged, ref System.String sD)
        {
			__bp_Projekt_ProjektSavedEvent e = new __bp_Projekt_ProjektSavedEvent(lId, sProNr, sProBez, bNeu, bNrChanged, bBezChanged, bGroesseChanged, sD);
            parent.RaiseOnProjektSaved(parent, e);
			lId = e.lId;
			sProNr = e.sProNr;
			sProBez = e.sProBez;
			bNeu = e.bNeu;
			bNrChanged = e.bNrChanged;
			bBezChanged = e.bBezChanged;
			bGroesseChanged = e.bGroesseChanged;
			sD = e.sD;
        }
        
        /// <summary>
        /// The one string is copied out after dispatch, so a handler can replace the value the
        /// caller reads.
        /// </summary>
        public virtual void SumGliederung(ref System.String sSumArt)
        {
			__bp_Projekt_SumGliederungEvent e = new __bp_Projekt_SumGliederungEvent(sSumArt);
            parent.RaiseOnSumGliederung(parent, e);
			sSumArt = e.sSumArt;
        }
    }
    
    /// <summary>
    /// Each delegate takes the sender and one of the argument classes above. The multicaster passes
    /// its parent as the sender.
    /// </summary>
    public delegate void __bp_Projekt_oErrEventHandler(object sender, __bp_Projekt_oErrEvent e);

    public delegate void __bp_Projekt_KeyPressEventHandler(object sender, __bp_Projekt_KeyPressEvent e);

    public delegate void __bp_Projekt_MouseDownEventHandler(object sender, __bp_Projekt_MouseDownEvent e);

    public delegate void __bp_Projekt_MouseMoveEventHandler(object sender, __bp_Projekt_MouseMoveEvent e);

    public delegate void __bp_Projekt_MouseUpEventHandler(object sender, __bp_Projekt_MouseUpEvent e);

    public delegate void __bp_Projekt_ChangeEventHandler(object sender, __bp_Projekt_ChangeEvent e);

    public delegate void __bp_Projekt_ErrorLoadEventHandler(object sender, __bp_Projekt_ErrorLoadEvent e);

    public delegate void __bp_Projekt_ErrorSaveEventHandler(object sender, __bp_Projekt_ErrorSaveEvent e);

    public delegate void __bp_Projekt_ElementRenamedEventHandler(object sender, __bp_Projekt_ElementRenamedEvent e);

    public delegate void __bp_Projekt_ProjektSavedEventHandler(object sender, __bp_Projekt_ProjektSavedEvent e);

    public delegate void __bp_Projekt_SumGliederungEventHandler(object sender, __bp_Projekt_SumGliederungEvent e);
}
#pragma warning restore 1591
