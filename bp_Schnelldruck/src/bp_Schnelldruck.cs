/*
 * Declares the COM surface of a print component: an IDispatch event interface that raises
 * SchnelldruckEnde, a call interface with four members, a sink helper that hands that event to a
 * managed delegate, and a class that implements the calls by passing each one to s. The sink drops
 * events while no delegate is set.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
namespace bp_Schnelldruck
{
	/// <summary>
	/// The source interface is marshalled through IDispatch, and DispId 1 identifies the
	/// SchnelldruckEnde event.
	/// </summary>
	[ComImport()]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[Guid("D3DEF110-2444-4E24-AE3D-DD5C63EEA7E6")]
	[TypeLibType(4240)]
	public interface __clsSchnelldruck
	{
		[DispId(1), PreserveSig]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void SchnelldruckEnde([In][Out] ref bool bMitAbbruch);
	}
	[ComImport()]
	[Guid("9871FF31-CB30-4787-BA89-15D08F955296")]
	[TypeLibType(4304)]
	public interface _clsSchnelldruck
	{
		/// <summary>
		/// The argument is by ref with a default of true, so callers may omit it and still get back
		/// any value written to it.
		/// </summary>
		[DispId(1610809358)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void StarteSchnelldruck([In][Out][Optional][DefaultParameterValue(true)] ref bool bMitVorschau);
		/// <summary>
		/// MarshalAs Struct passes the value as a VARIANT.
		/// </summary>
		[DispId(1745027075)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		void let_sTextNachFlex([In][MarshalAs(UnmanagedType.Struct)] object p0);
		[DispId(1610809393)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		bool JustForKPL_FlexGrid_Instantiate();
		[DispId(1610809394)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Close_Schnelldruck();
	}
	[ComVisible(false)]
	public delegate void __clsSchnelldruck_SchnelldruckEndeEventHandler([In][Out] ref bool bMitAbbruch);
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	public sealed class __clsSchnelldruck_SinkHelper : __clsSchnelldruck
	{
		public int m_dwCookie = 0;
		public __clsSchnelldruck_SchnelldruckEndeEventHandler m_SchnelldruckEndeDelegate = null;

		internal __clsSchnelldruck_SinkHelper()
		{
		}

		/// <summary>
		/// The flag is passed on by ref, so a handler's change to it reaches the event source; with
		/// no delegate, a is left as passed.
		/// </summary>
		public void SchnelldruckEnde(ref bool a)
		{
			if (m_SchnelldruckEndeDelegate != null)
			{
				m_SchnelldruckEndeDelegate(ref a);
			}
		}
	}
	[Guid("24527E5F-1EB7-4055-B5DF-0727AAE24C5B")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComSourceInterfaces(typeof(__clsSchnelldruck))]
	[TypeLibType(TypeLibTypeFlags.FAppObject | TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FPreDeclId)]
	public partial class clsSchnelldruckClass : _clsSchnelldruck, clsSchnelldruck, __clsSchnelldruck_Event
	{
		/// <summary>
		/// These DispIds match those in _clsSchnelldruck, so dispatch calls reach the same members.
		/// </summary>
		[DispId(1610809358)]
		public virtual void StarteSchnelldruck([In][Out][Optional][DefaultParameterValue(true)] ref bool bMitVorschau) => s.StarteSchnelldruck(ref bMitVorschau);

		[DispId(1745027075)]
		[SpecialName]
		public virtual void let_sTextNachFlex([In][MarshalAs(UnmanagedType.Struct)] object p0) => s.sTextNachFlex = p0;

		[DispId(1610809393)]
		public virtual bool JustForKPL_FlexGrid_Instantiate() => s.JustForKPL_FlexGrid_Instantiate();

		[DispId(1610809394)]
		public virtual void Close_Schnelldruck() => s.Close_Schnelldruck();
	}
}
