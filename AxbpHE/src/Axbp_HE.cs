/*
 * Turns the callbacks of a control into .NET events. Axbp_HEEventMulticaster implements
 * briteRo.__bp_HE and holds the Axbp_HE it was built with. Each callback packs its parameters into
 * an EventArgs or into one of the argument classes above, then passes it to the matching Raise
 * method on that parent. Callbacks with ref parameters then copy the fields back, so handlers can
 * return values to the caller.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace AxbpHE
{
	#region ActiveX EventArgs classes

	/// <summary>
	/// Event args for the Saved event.
	/// </summary>
	public class __bp_HE_SavedEvent
	{
		/// <summary>
		/// These are public writable fields so that handlers can change them. Saved copies them
		/// back into its ref parameters after the event is raised.
		/// </summary>
		public string sFileName;
		public int lHeight;
		public int lWidth;

		public __bp_HE_SavedEvent(string sFileName, int lHeight, int lWidth)
		{
			this.sFileName = sFileName;
			this.lHeight = lHeight;
			this.lWidth = lWidth;
		}

	}

	/// <summary>
	/// Event args for the GetBietertext event.
	/// </summary>
	public class __bp_HE_GetBietertextEvent
	{
		/// <summary>
		/// A handler can supply text by assigning sText. GetBietertext returns both fields to the
		/// caller through its ref parameters.
		/// </summary>
		public short lFieldId;
		public string sText;

		public __bp_HE_GetBietertextEvent(short lFieldId, string sText)
		{
			this.lFieldId = lFieldId;
			this.sText = sText;
		}

	}

	/// <summary>
	/// Event args for the ErweiterteBearbeitung event.
	/// </summary>
	public class __bp_HE_ErweiterteBearbeitungEvent
	{
		/// <summary>
		/// After the handlers run, this value is written back to the ref bAn parameter of
		/// ErweiterteBearbeitung.
		/// </summary>
		public bool bAn;

		public __bp_HE_ErweiterteBearbeitungEvent(bool bAn)
		{
			this.bAn = bAn;
		}

	}

	/// <summary>
	/// Event args for the GetInfoFeldAssistent event.
	/// </summary>
	public class __bp_HE_GetInfoFeldAssistentEvent
	{
		public short iFieldID;
		public string sText;

		public __bp_HE_GetInfoFeldAssistentEvent(short iFieldID, string sText)
		{
			this.iFieldID = iFieldID;
			this.sText = sText;
		}

	}



	#endregion 


	#region ActiveX Event Delegate Definitions 


	public delegate void __bp_HE_SavedEventHandler(object sender, __bp_HE_SavedEvent e);

	public delegate void __bp_HE_GetBietertextEventHandler(object sender, __bp_HE_GetBietertextEvent e);

	public delegate void __bp_HE_ErweiterteBearbeitungEventHandler(object sender, __bp_HE_ErweiterteBearbeitungEvent e);

	public delegate void __bp_HE_GetInfoFeldAssistentEventHandler(object sender, __bp_HE_GetInfoFeldAssistentEvent e);

	#endregion // ActiveX Event Delegate Definitions


	/// <summary>
	/// SinkHelper Class for the Axbp_HE control
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public class Axbp_HEEventMulticaster : briteRo.__bp_HE
	{

		/// <summary>
		/// This is set once, by the constructor. Every callback forwards to it, so a null parent
		/// would throw NullReferenceException on the first callback.
		/// </summary>
		private Axbp_HE parent;
 
		public Axbp_HEEventMulticaster(Axbp_HE parent) 
		{
			this.parent = parent;
		}

		#region ActiveX Sink Helper Methods

		/// <summary>
		/// Callbacks without parameters pass a new, empty EventArgs, and nothing is returned to the
		/// caller.
		/// </summary>
		virtual public  void Change()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnChange(parent, e);
		}

		virtual public  void Click()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnClickEvent(parent, e);
		}

		virtual public  void ErrorLoad()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnErrorLoad(parent, e);
		}

		virtual public  void ErrorSave()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnErrorSave(parent, e);
		}

		virtual public  void Style()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnStyle(parent, e);
		}

		virtual public  void Saved(ref string sFileName, ref int lHeight, ref int lWidth)
		{
			__bp_HE_SavedEvent e = new __bp_HE_SavedEvent(sFileName, lHeight, lWidth);
			parent.RaiseOnSaved(parent, e);
			// The values are read back only after RaiseOnSaved returns. For example, if a handler
			// sets lWidth to 800, the caller's lWidth becomes 800. Without this copy, the
			// handlers' edits would be lost.
			sFileName = e.sFileName;
			lHeight = e.lHeight;
			lWidth = e.lWidth;
		}

		virtual public  void GetBietertext(ref short lFieldId, ref string sText)
		{
			__bp_HE_GetBietertextEvent e = new __bp_HE_GetBietertextEvent(lFieldId, sText);
			parent.RaiseOnGetBietertext(parent, e);
			lFieldId = e.lFieldId;
			sText = e.sText;
		}

		virtual public  void PleaseSetFocus()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnPleaseSetFocus(parent, e);
		}

		virtual public  void ErweiterteBearbeitung(ref bool bAn)
		{
			__bp_HE_ErweiterteBearbeitungEvent e = new __bp_HE_ErweiterteBearbeitungEvent(bAn);
			parent.RaiseOnErweiterteBearbeitung(parent, e);
			// This hands back whatever bAn the handlers left. If no handler changed it, the caller
			// keeps its original value.
			bAn = e.bAn;
		}

		virtual public  void GetInfoFeldAssistent(ref short iFieldID, ref string sText)
		{
			__bp_HE_GetInfoFeldAssistentEvent e = new __bp_HE_GetInfoFeldAssistentEvent(iFieldID, sText);
			parent.RaiseOnGetInfoFeldAssistent(parent, e);
			// Both fields go back to the caller, so a handler may replace iFieldID as well as
			// sText.
			iFieldID = e.iFieldID;
			sText = e.sText;
		}
		#endregion ActiveX Sink Helper Methods

	}  // class Axbp_HEEventMulticaster

} // namespace AxbpHE
