/*
 * Declares a managed view of a COM interface, so that .NET code can drive an unmanaged component
 * through properties and three methods. A caller takes an existing COM object that implements the
 * interface with the GUID below and casts it to this type. After that, every property read,
 * property write and method call goes through the interop runtime to the object's vtable. The
 * interface keeps no data of its own: every value lives in the COM object. For calls to land
 * correctly, the member order, the dispatch IDs and the marshaling attributes must match the
 * component's type library.
 */
namespace bp_Schnelldruck
{
    using System;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using VBA;
    /// <summary>
    /// ComImport together with Guid means this interface has no managed body. Casting a runtime
    /// callable wrapper to it runs QueryInterface for this IID, and the cast throws
    /// InvalidCastException if the object does not support that IID. No InterfaceType attribute is
    /// given, so the interface is treated as dual and called early-bound through the vtable. Slots
    /// follow the order of the declarations in this file, with the getter before the setter inside
    /// each property, so reordering or inserting a member shifts every later slot. TypeLibType
    /// records the flag value the type library gives the interface.
    /// </summary>
    [TypeLibType(((short)(16)))]
    [Guid("D60E3CCF-C5D7-4A03-88DB-0869F3C8A9A2")]
    [ComImport()]
    public interface clsSchnelldruck___v7
    {
        /// <summary>
        /// Each DispId must equal the one in the type library, because late-bound callers use it
        /// while early-bound calls use the slot position. A bool with no MarshalAs travels as
        /// VARIANT_BOOL, so the component sees 0 for false and -1 for true. No member has
        /// PreserveSig, so a failing HRESULT from the component is raised as an exception in the
        /// caller.
        /// </summary>
        [DispId(1745027085)]
        bool bMitDialog
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027085)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027085)]
            [param: In()]
            set;
        }
        
        [DispId(1745027084)]
        bool bNurSichtbare
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027084)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027084)]
            [param: In()]
            set;
        }

        /// <summary>
        /// bMitVorschau is marshaled in both directions as a VARIANT_BOOL by reference, so any
        /// value the component writes back replaces the caller's variable once the call returns.
        /// Optional with a default of true lets a caller leave the argument out. C# allows omitting
        /// ref arguments on COM interface methods; in that case a temporary holding true is passed,
        /// and whatever is written back into it is discarded.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809358)]
        void StarteSchnelldruck([In, Out, Optional, DefaultParameterValue(true), MarshalAs(UnmanagedType.VariantBool)] ref bool bMitVorschau);

        [DispId(1745027083)]
        bool bQuerformat
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027083)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027083)]
            [param: In()]
            set;
        }
        /// <summary>
        /// SchriftartFusszeile, SchriftartKopfzeile and SchriftartText pass a StdFont as a COM
        /// interface pointer. The getter wraps the returned pointer in a runtime callable wrapper,
        /// and the setter hands over the pointer of the wrapper it is given. A null return arrives
        /// as a null managed reference.
        /// </summary>
        [DispId(1745027082)]
        stdole.StdFont SchriftartFusszeile
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027082)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027082)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }
        [DispId(1745027081)]
        stdole.StdFont SchriftartKopfzeile
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027081)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027081)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }
        [DispId(1745027080)]
        stdole.StdFont SchriftartText
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027080)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027080)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }
        [DispId(1745027079)]
        bool bMitSeitenNummern
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027079)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027079)]
            [param: In()]
            set;
        }
        [DispId(1745027078)]
        bool bMitDatum
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027078)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027078)]
            [param: In()]
            set;
        }
        /// <summary>
        /// clsRand is another COM interface type, so Raender is marshaled the same way as the
        /// fonts: as an interface pointer in both directions.
        /// </summary>
        [DispId(1745027077)]
        clsRand Raender
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027077)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027077)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }
        /// <summary>
        /// FlexGrid is typed as object but marshaled as IDispatch. Whatever is assigned must
        /// therefore be reachable through IDispatch, and a managed object is exposed to the
        /// component through a COM callable wrapper. Returned values support only late-bound use
        /// from managed code. FlexGrid2 and frmFlexForm follow the same rule.
        /// </summary>
        [DispId(1745027076)]
        object FlexGrid
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027076)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027076)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.IDispatch)]
            set;
        }

        /// <summary>
        /// let_sTextNachFlex shares DispId 1745027075 with sTextNachFlex but has its own vtable
        /// slot, placed before the property's accessors. This is the usual shape of a COM property
        /// that has both a by-value put and a by-reference put. This method is the by-value put,
        /// and the property setter below is the by-reference put. Its argument is marshaled as a
        /// VARIANT (UnmanagedType.Struct), so strings, numbers and object references are all
        /// accepted in one parameter.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027075)]
        [SpecialName()]
        void let_sTextNachFlex([In(), MarshalAs(UnmanagedType.Struct)] object p0);

        /// <summary>
        /// Both accessors carry the value as a VARIANT. A managed null is sent as VT_EMPTY,
        /// DBNull.Value as VT_NULL, and a string as VT_BSTR. On the way back, the VARIANT's type
        /// decides the managed type the getter returns.
        /// </summary>
        object sTextNachFlex
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027075)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027075)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }
        /// <summary>
        /// The string properties use BStr. The runtime allocates a BSTR for each set and frees the
        /// one returned by each get. A managed null is sent as a null BSTR, and a null BSTR coming
        /// back becomes null. The same applies to sFusszeile, sKopfZeile, sAcrobatFileName and
        /// sFirmenName.
        /// </summary>
        [DispId(1745027074)]
        string sTextVorFlex
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027074)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027074)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        [DispId(1745027073)]
        string sFusszeile
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027073)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027073)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        [DispId(1745027072)]
        string sKopfZeile
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027072)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027072)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        [DispId(1745027088)]
        bool bMitKopf
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027088)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027088)]
            [param: In()]
            set;
        }
        [DispId(1745027087)]
        bool bMitFuss
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027087)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027087)]
            [param: In()]
            set;
        }
        /// <summary>
        /// sDatum has a setter only, so it occupies one vtable slot and cannot be read through this
        /// interface. Adding a getter here without a matching slot in the type library would shift
        /// every member declared after it.
        /// </summary>
        [DispId(1745027089)]
        string sDatum
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027089)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        /// <summary>
        /// FlexGrid2 has its own DispId and slot but the same IDispatch marshaling as FlexGrid.
        /// </summary>
        [DispId(1745027090)]
        object FlexGrid2
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027090)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027090)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.IDispatch)]
            set;
        }
        [DispId(1745027091)]
        bool bDoNotCalcHochQuerFormat
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027091)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027091)]
            [param: In()]
            set;
        }
        /// <summary>
        /// An int crosses as a 32-bit COM long, so this property and lStartGridAtTopPos carry only
        /// values within the Int32 range. They are copied in and out by value.
        /// </summary>
        [DispId(1745027092)]
        int lZoomBoxIndex
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027092)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027092)]
            [param: In()]
            set;
        }
        [DispId(1745027094)]
        string sAcrobatFileName
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027094)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027094)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        [DispId(1745027093)]
        bool bAtStartUp_Acrobat
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027093)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027093)]
            [param: In()]
            set;
        }
        /// <summary>
        /// lParentHwnd is write-only, like sDatum. Its single setter slot sits between
        /// bAtStartUp_Acrobat and lStartGridAtTopPos, and that position must stay as declared.
        /// </summary>
        [DispId(1745027095)]
        int lParentHwnd
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027095)]
            [param: In()]
            set;
        }
        [DispId(1745027096)]
        int lStartGridAtTopPos
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027096)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027096)]
            [param: In()]
            set;
        }
        [DispId(1745027097)]
        bool bDoNotShowEinstellungen
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027097)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027097)]
            [param: In()]
            set;
        }
        [DispId(1745027098)]
        string sFirmenName
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027098)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027098)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        [DispId(1745027099)]
        bool bIsRechnung
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027099)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027099)]
            [param: In()]
            set;
        }
        [DispId(1745027100)]
        bool bKopfFontSizeUebergeben
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027100)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027100)]
            [param: In()]
            set;
        }
        [DispId(1745027101)]
        bool bCalcRechnungsadresseAuf6cm
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027101)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027101)]
            [param: In()]
            set;
        }
        /// <summary>
        /// A double crosses as an 8-byte COM double and is copied by value in both directions, with
        /// no conversion.
        /// </summary>
        [DispId(1745027102)]
        double dDistanceFromOben
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027102)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027102)]
            [param: In()]
            set;
        }
        /// <summary>
        /// This property and CollFlexGrid2CellBuidln pass a VBA.Collection as an interface pointer.
        /// Their DispIds lie in a different numeric range from the other members, and they must
        /// still equal the type library's values. VBA.Collection indexes its items from 1, so
        /// managed code that walks it should run from 1 to Count.
        /// </summary>
        [DispId(1073938469)]
        VBA.Collection CollFlexGridCellBuidln
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1073938469)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1073938469)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }
        [DispId(1073938470)]
        VBA.Collection CollFlexGrid2CellBuidln
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1073938470)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1073938470)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }
        /// <summary>
        /// Another VARIANT_BOOL property. Like every member, its slot is fixed by its place in the
        /// declaration order.
        /// </summary>
        [DispId(1745027111)]
        bool bShowSecondGridOnNewPage
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027111)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027111)]
            [param: In()]
            set;
        }
        /// <summary>
        /// frmFlexForm is marshaled as IDispatch, like FlexGrid, so managed code can use the
        /// returned object only through late binding or dynamic.
        /// </summary>
        [DispId(1745027112)]
        object frmFlexForm
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027112)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027112)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.IDispatch)]
            set;
        }

        /// <summary>
        /// The bool result comes back through a hidden out-parameter typed VARIANT_BOOL, while the
        /// method's real return value is the HRESULT. A failing HRESULT therefore throws instead of
        /// producing false, so false means only that the component itself reported false.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809393)]
        bool JustForKPL_FlexGrid_Instantiate();
        /// <summary>
        /// Close_Schnelldruck takes no arguments and returns nothing. After the call, the runtime
        /// callable wrapper still holds its reference to the COM object until that reference is
        /// released, for example by Marshal.ReleaseComObject or by finalization.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809394)]
        void Close_Schnelldruck();
    }
}
