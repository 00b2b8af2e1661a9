/*
 * Declares the managed binding for a COM interface whose implementation lives in an external
 * component, so the C# side holds no state and every call is handed by the runtime's interop layer
 * to the COM object behind it. A caller gets an instance by casting a COM object to this type,
 * after which its properties and methods load, save and exchange document content, walk through
 * fields and Bobble entries, and set captions, form geometry, colors, font and selection. Most
 * parameters are passed by reference and marked In and Out, so the COM side receives the caller's
 * value and may overwrite it before the call returns. Strings travel as BSTRs, untyped results as
 * VARIANTs and object references as IDispatch or interface pointers. The declaration order and the
 * DispIds must stay aligned with the component's type library for calls to reach the right member.
 */
namespace briteRo
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// The Guid is the interface identifier that QueryInterface is asked for when a COM object is
    /// cast to this type, TypeLibType 0x10 carries the hidden flag, and ComConversionLoss records
    /// that the import could not express everything in the type library. Since no InterfaceType is
    /// given, the runtime treats the interface as dual, so early-bound calls go through vtable
    /// slots in declaration order; inserting, removing or reordering members shifts every later
    /// slot onto the wrong COM method.
    /// </summary>
    [TypeLibType(0x10)]
    [Guid("FE0381C9-F2F0-4589-9F8A-EF54C1D0A79E")]
    [ComConversionLoss()]
    [ComImport()]
    public interface bp_HE___v1
    {
        
        /// <summary>
        /// lposanf is marked In and Out, so the caller's value is sent to the COM side and whatever
        /// that side leaves in it is copied back into the caller's variable; the bool result is
        /// converted from the COM boolean by the marshaler.
        /// </summary>
        [DispId(0x60030034)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool bBieterTextArt([In()] [Out()] ref int lposanf);
        
        /// <summary>
        /// lt travels as an IDispatch pointer, so whatever object is passed reaches the COM side
        /// through its dispatch interface, and because it is by reference the callee can hand back
        /// a different object; lposanf and lposende are both copied in and back out.
        /// </summary>
        [DispId(0x60030035)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool bBietertextKennunginEinfuegefeld([In()] [Out()] [MarshalAs(UnmanagedType.IDispatch)] ref object lt, [In()] [Out()] ref int lposanf, [In()] [Out()] ref int lposende);
        
        /// <summary>
        /// Read-write flag; the getter and the setter share DispId 0x68030033, as every property
        /// pair in this interface shares one DispId for both accessors.
        /// </summary>
        [DispId(0x68030033)]
        bool bNotEditEinfuegefeld
        {
            [DispId(0x68030033)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            // param: In() on a setter means the value only flows to the COM side; nothing is
            // copied back to the caller.
            [DispId(0x68030033)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Exposed as a plain SpecialName method rather than a C# property because the new value is
        /// passed by reference; there is no matching getter, so from C# this value can only be
        /// written, and the caller's variable may be changed by the call.
        /// </summary>
        [DispId(0x68030032)]
        [SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void set_lPosTextArt([In()] [Out()] ref int p0);
        
        /// <summary>
        /// Only a setter is declared, so C# code can assign this flag but cannot read it back
        /// through this interface.
        /// </summary>
        [DispId(0x68030031)]
        bool bNotEditText
        {
            [DispId(0x68030031)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Returns nothing, so the only result a caller can observe is whatever the COM side writes
        /// back into lCurPos.
        /// </summary>
        [DispId(0x60030036)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Go2NextField([In()] [Out()] ref int lCurPos);
        
        /// <summary>
        /// Write-only string property; the value is marshaled as a BSTR and a null C# string
        /// arrives as a null BSTR.
        /// </summary>
        [DispId(0x68030030)]
        string sAdressIds
        {
            [DispId(0x68030030)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Takes no arguments and returns nothing; any effect is confined to the COM object's own
        /// state.
        /// </summary>
        [DispId(0x60030037)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetzenFarbeFelderAssistent();
        
        /// <summary>
        /// Despite the leading s, the result is a VBA.Collection returned as an interface pointer,
        /// not a string; callers enumerate or index it through that COM collection.
        /// </summary>
        [DispId(0x60030038)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        VBA.Collection sGetNextFieldtextAfterCurPos();
        
        /// <summary>
        /// Write-only, like sAdressIds and sStammTextDatabase; none of these three can be read back
        /// through this interface.
        /// </summary>
        [DispId(0x6803002F)]
        string sVerweisIDs
        {
            [DispId(0x6803002F)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// BSTR setter only; there is no way to query the current value from C#.
        /// </summary>
        [DispId(0x6803002E)]
        string sStammTextDatabase
        {
            [DispId(0x6803002E)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Unlike the neighbouring ID and database setters, this string can be both read and
        /// written.
        /// </summary>
        [DispId(0x6803002D)]
        string sStammID
        {
            [DispId(0x6803002D)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x6803002D)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// The value is a 16-bit short despite the leading s, so only numbers from -32768 to 32767
        /// can be passed.
        /// </summary>
        [DispId(0x6803002C)]
        short sDatabaseType
        {
            [DispId(0x6803002C)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x6803002C)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Getter half of EnableEvents; it is declared as a SpecialName method because its setter
        /// takes a reference parameter, which prevents C# from presenting the pair as one property.
        /// </summary>
        [DispId(0x6803002B)]
        [SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool get_EnableEvents();
        
        /// <summary>
        /// Shares DispId 0x6803002B with get_EnableEvents; callers must pass a bool variable by
        /// reference, and the COM side may change that variable.
        /// </summary>
        [DispId(0x6803002B)]
        [SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void set_EnableEvents([In()] [Out()] ref bool p0);
        
        /// <summary>
        /// Setter of m_nHeBreite, by reference and therefore a method; this member has DispId
        /// 0x6803002A, separate from nHeBreite at 0x6803001D, so the COM side treats them as
        /// distinct members.
        /// </summary>
        [DispId(0x6803002A)]
        [SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void set_m_nHeBreite([In()] [Out()] ref int p0);
        
        /// <summary>
        /// Reads the value written through set_m_nHeBreite, as a 32-bit int.
        /// </summary>
        [DispId(0x6803002A)]
        [SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int get_m_nHeBreite();
        
        /// <summary>
        /// Setter of IsEasy, taking the bool by reference so the caller's variable can come back
        /// changed.
        /// </summary>
        [DispId(0x68030029)]
        [SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void set_IsEasy([In()] [Out()] ref bool p0);
        
        /// <summary>
        /// Getter paired with set_IsEasy under DispId 0x68030029.
        /// </summary>
        [DispId(0x68030029)]
        [SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool get_IsEasy();
        
        /// <summary>
        /// Plain read-write bool; both accessors pass the value without any write-back.
        /// </summary>
        [DispId(0x68030028)]
        bool bToolChange
        {
            [DispId(0x68030028)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030028)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Read-write bool under DispId 0x68030027, with value-only accessors like the other plain
        /// flags.
        /// </summary>
        [DispId(0x68030027)]
        bool Enabled
        {
            [DispId(0x68030027)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030027)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Read-write bool flag with the same get and set pattern as the other plain flags.
        /// </summary>
        [DispId(0x68030026)]
        bool bAngebotspruefung
        {
            [DispId(0x68030026)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030026)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Read-write bool under DispId 0x68030025.
        /// </summary>
        [DispId(0x68030025)]
        bool bAssistent
        {
            [DispId(0x68030025)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030025)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Read-write bool under DispId 0x68030024.
        /// </summary>
        [DispId(0x68030024)]
        bool bKeinEinfDatenfelder
        {
            [DispId(0x68030024)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030024)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// No arguments and no result, so success or failure is not reported through this
        /// signature.
        /// </summary>
        [DispId(0x60030039)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void InsertZaehler();
        
        /// <summary>
        /// No arguments and no result; any change it makes is visible only through other members.
        /// </summary>
        [DispId(0x6003003A)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Refresh();
        
        /// <summary>
        /// Parameterless load call whose only feedback is the returned bool.
        /// </summary>
        [DispId(0x6003003B)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool FastLoadDoc();
        
        /// <summary>
        /// bAppend is optional with default false, so callers may omit it and false is sent; when a
        /// variable is passed, the COM side can write back into it.
        /// </summary>
        [DispId(0x6003003C)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool LoadDoc([In()] [Out()] [Optional()] [DefaultParameterValue(false)] ref bool bAppend);
        
        /// <summary>
        /// nFileFormat is optional and defaults to the short value 0 when omitted; the bool result
        /// is the only success indicator.
        /// </summary>
        [DispId(0x6003003D)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool SaveDoc([In()] [Out()] [Optional()] [DefaultParameterValue(((short) (0)))] ref short nFileFormat);
        
        /// <summary>
        /// Read-write bool under DispId 0x68030023.
        /// </summary>
        [DispId(0x68030023)]
        bool bShowRulerAktiv
        {
            [DispId(0x68030023)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030023)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Holds an IDispatch reference, so the object is reached by late binding; TypeLibFunc 1024
        /// carries the non-browsable flag, which hides it from object browsers but not from code.
        /// </summary>
        [DispId(0x68030022)]
        object oStatusBar
        {
            [DispId(0x68030022)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            [TypeLibFunc(((short) (1024)))]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030022)]
            [TypeLibFunc(((short) (1024)))]
            [param: In()]
            [param: MarshalAs(UnmanagedType.IDispatch)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Non-browsable read-write bool, separate from the Geandert method, which has its own
        /// DispId and returns a VARIANT.
        /// </summary>
        [DispId(0x68030021)]
        bool Changed
        {
            [DispId(0x68030021)]
            [TypeLibFunc(((short) (1024)))]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030021)]
            [TypeLibFunc(((short) (1024)))]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Non-browsable string property, distinct from sDateiname at DispId 0x68030000.
        /// </summary>
        [DispId(0x68030020)]
        string sNeuDateiName
        {
            [DispId(0x68030020)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [TypeLibFunc(((short) (1024)))]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030020)]
            [TypeLibFunc(((short) (1024)))]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Despite the leading s, this returns a bool; sData is passed by reference as a BSTR and
        /// may be rewritten by the COM side.
        /// </summary>
        [DispId(0x6003003E)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool sInsertData([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string sData);
        
        /// <summary>
        /// Read-write BSTR property; getter and setter share DispId 0x6803001F.
        /// </summary>
        [DispId(0x6803001F)]
        string sPlainText
        {
            [DispId(0x6803001F)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x6803001F)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Takes no arguments and returns a 32-bit int.
        /// </summary>
        [DispId(0x6003004D)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int lSetTexbausteinWithF12();
        
        /// <summary>
        /// lkey is passed by value and marked In only, so unlike most parameters here nothing is
        /// written back to the caller.
        /// </summary>
        [DispId(0x6003004E)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetTexbausteinWithTastenKennung([In()] int lkey);
        
        /// <summary>
        /// sText is in-out, so after the call the caller's string may hold text different from what
        /// was passed in.
        /// </summary>
        [DispId(0x60030064)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void EditTextBausteinOhneAllg([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string sText);
        
        /// <summary>
        /// Only a getter is declared, so this 16-bit count can be read but not set through this
        /// interface.
        /// </summary>
        [DispId(0x6803001E)]
        short iAnzahlBietertext
        {
            [DispId(0x6803001E)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        
        /// <summary>
        /// Read-write 32-bit int, separate from the m_nHeBreite accessor methods.
        /// </summary>
        [DispId(0x6803001D)]
        int nHeBreite
        {
            [DispId(0x6803001D)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x6803001D)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Non-browsable 16-bit value, readable and writable.
        /// </summary>
        [DispId(0x6803001C)]
        short nBobbels
        {
            [DispId(0x6803001C)]
            [TypeLibFunc(((short) (1024)))]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x6803001C)]
            [TypeLibFunc(((short) (1024)))]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Late-bound IDispatch reference, non-browsable like oStatusBar.
        /// </summary>
        [DispId(0x6803001B)]
        object oToolBar
        {
            [DispId(0x6803001B)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            [TypeLibFunc(((short) (1024)))]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x6803001B)]
            [TypeLibFunc(((short) (1024)))]
            [param: In()]
            [param: MarshalAs(UnmanagedType.IDispatch)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Parameterless call reporting its outcome only through the bool result.
        /// </summary>
        [DispId(0x60030073)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool InsertBobbel();
        
        /// <summary>
        /// Parameterless call whose only feedback is the bool result.
        /// </summary>
        [DispId(0x60030074)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool InsertAdresse();
        
        /// <summary>
        /// lLines is optional and defaults to 2 when omitted; the string result comes back as a
        /// BSTR and lLines itself may be rewritten.
        /// </summary>
        [DispId(0x60030075)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        string sGetKurztext([In()] [Out()] [Optional()] [DefaultParameterValue(((int) (2)))] ref int lLines);
        
        /// <summary>
        /// Non-browsable read-write string at DispId 0x6803001A, distinct from the sGetKurztext
        /// method, which takes a line count.
        /// </summary>
        [DispId(0x6803001A)]
        string skurztext
        {
            [DispId(0x6803001A)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [TypeLibFunc(((short) (1024)))]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x6803001A)]
            [TypeLibFunc(((short) (1024)))]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Read-write BSTR under DispId 0x68030019.
        /// </summary>
        [DispId(0x68030019)]
        string sLeftCaption
        {
            [DispId(0x68030019)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030019)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Read-write BSTR under DispId 0x68030018.
        /// </summary>
        [DispId(0x68030018)]
        string sCenterCaption
        {
            [DispId(0x68030018)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030018)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Read-write BSTR under DispId 0x68030017.
        /// </summary>
        [DispId(0x68030017)]
        string sRightCaption
        {
            [DispId(0x68030017)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030017)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Read-write BSTR under DispId 0x68030016.
        /// </summary>
        [DispId(0x68030016)]
        string sFormCaption
        {
            [DispId(0x68030016)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030016)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// 16-bit short, so positions beyond 32767 cannot be expressed through this property.
        /// </summary>
        [DispId(0x68030015)]
        short nFormTop
        {
            [DispId(0x68030015)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030015)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// 16-bit short with the same -32768 to 32767 limit as nFormTop.
        /// </summary>
        [DispId(0x68030014)]
        short nFormLeft
        {
            [DispId(0x68030014)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030014)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// 16-bit short; a width such as 40000 would overflow the type before reaching the COM
        /// side.
        /// </summary>
        [DispId(0x68030013)]
        short nFormWidth
        {
            [DispId(0x68030013)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030013)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// 16-bit short with the same range limit as the other form geometry properties.
        /// </summary>
        [DispId(0x68030012)]
        short nFormHeight
        {
            [DispId(0x68030012)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030012)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Read-write bool under DispId 0x68030011.
        /// </summary>
        [DispId(0x68030011)]
        bool bInsertDaten
        {
            [DispId(0x68030011)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030011)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Read-write BSTR under DispId 0x68030010.
        /// </summary>
        [DispId(0x68030010)]
        string sTextVorBietertext
        {
            [DispId(0x68030010)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030010)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Read-write BSTR under DispId 0x6803000F.
        /// </summary>
        [DispId(0x6803000F)]
        string sBriefDatenArt
        {
            [DispId(0x6803000F)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x6803000F)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Read-write BSTR passed to and from the COM side unchanged by the marshaler apart from
        /// BSTR conversion.
        /// </summary>
        [DispId(0x6803000E)]
        string sBriefDatenSQL
        {
            [DispId(0x6803000E)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x6803000E)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// The result is a VARIANT surfaced as object, so its actual type is only known at run time
        /// and callers must check it before casting.
        /// </summary>
        [DispId(0x60030076)]
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        object InsertDatenBrief();
        
        /// <summary>
        /// sSuchtext is optional and defaults to the empty string; because it is by reference, the
        /// COM side may hand back different text.
        /// </summary>
        [DispId(0x60030077)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool bHeSearch([In()] [Out()] [Optional()] [DefaultParameterValue("")] [MarshalAs(UnmanagedType.BStr)] ref string sSuchtext);
        
        /// <summary>
        /// Every argument is passed by value and In only, so unlike bHeSearch nothing flows back to
        /// the caller except the bool result.
        /// </summary>
        [DispId(0x60030078)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool bHeExtSearch([MarshalAs(UnmanagedType.BStr)] [In()] string sSuchtext, [In()] bool bExact, [In()] bool bvorwaerts, [In()] bool bAbAnfang);
        
        /// <summary>
        /// Returns a VARIANT as object, with no arguments.
        /// </summary>
        [DispId(0x60030079)]
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        object Geandert();
        
        /// <summary>
        /// Read-write BSTR under DispId 0x6803000D.
        /// </summary>
        [DispId(0x6803000D)]
        string sProgKey
        {
            [DispId(0x6803000D)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x6803000D)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// OLE_COLOR mapped to a 32-bit unsigned int; the standard encoding packs red, green and
        /// blue into the low three bytes and uses the high byte to select a system color.
        /// </summary>
        [DispId(0x6803000C)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint BackColor
        {
            [DispId(0x6803000C)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x6803000C)]
            [param: In()]
            [param: ComAliasName("stdole.OLE_COLOR")]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Same OLE_COLOR mapping as BackColor.
        /// </summary>
        [DispId(0x6803000B)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint ForeColor
        {
            [DispId(0x6803000B)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x6803000B)]
            [param: In()]
            [param: ComAliasName("stdole.OLE_COLOR")]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// DispId -512 is the standard COM font property identifier; the value is a stdole.StdFont
        /// passed as an interface pointer in both directions.
        /// </summary>
        [DispId(-512)]
        stdole.StdFont Font
        {
            [DispId(-512)]
            [return: MarshalAs(UnmanagedType.Interface)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(-512)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Interface)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// The enum value from bpKlassen is marshaled as its underlying integer, so only values
        /// defined by that enum are meaningful to callers.
        /// </summary>
        [DispId(0x6803000A)]
        bpKlassen.bp_Borderstyle BorderStyle
        {
            [DispId(0x6803000A)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x6803000A)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Read-write BSTR under DispId 0x68030009.
        /// </summary>
        [DispId(0x68030009)]
        string ToolTipText
        {
            [DispId(0x68030009)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030009)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Read-write bool under DispId 0x68030008.
        /// </summary>
        [DispId(0x68030008)]
        bool FieldsVisible
        {
            [DispId(0x68030008)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030008)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Read-write bool under DispId 0x68030007.
        /// </summary>
        [DispId(0x68030007)]
        bool ReadOnly
        {
            [DispId(0x68030007)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030007)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// sDateiname is in-out, so the caller's string may be replaced on return; the bool reports
        /// the outcome.
        /// </summary>
        [DispId(0x6003007A)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool bAppendFile([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string sDateiname);
        
        /// <summary>
        /// SelStart, SelLength and SelText use 32-bit ints for position and length, so values are
        /// not limited to the 16-bit range of the form geometry properties.
        /// </summary>
        [DispId(0x68030006)]
        int SelLength
        {
            [DispId(0x68030006)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030006)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Read-write int under DispId 0x68030005.
        /// </summary>
        [DispId(0x68030005)]
        int SelStart
        {
            [DispId(0x68030005)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030005)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Read-write BSTR under DispId 0x68030004.
        /// </summary>
        [DispId(0x68030004)]
        string SelText
        {
            [DispId(0x68030004)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030004)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Takes no arguments and returns nothing.
        /// </summary>
        [DispId(0x6003007B)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void InitNewDoc();
        
        /// <summary>
        /// bAlles is optional and defaults to false; the result is returned as a BSTR.
        /// </summary>
        [DispId(0x6003007C)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        string sGetRtfText([In()] [Out()] [Optional()] [DefaultParameterValue(false)] ref bool bAlles);
        
        /// <summary>
        /// Both the text and the optional bAlles flag (default false) are in-out, and the bool
        /// result reports the outcome.
        /// </summary>
        [DispId(0x6003007D)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool bSetRtfText([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string sRTFBlock, [In()] [Out()] [Optional()] [DefaultParameterValue(false)] ref bool bAlles);
        
        /// <summary>
        /// Returns an IDispatch reference as a plain object, so members of the returned object are
        /// reachable only by late binding or by casting to a matching COM interface.
        /// </summary>
        [DispId(0x6003007F)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        object GetTextControl();
        
        /// <summary>
        /// Returns a 16-bit short while curpos is a 32-bit int that the COM side may update.
        /// </summary>
        [DispId(0x60030083)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short GetNextFieldAfterPos([In()] [Out()] ref int curpos);
        
        /// <summary>
        /// Parameterless; the VARIANT result must be type-checked at run time.
        /// </summary>
        [DispId(0x60030084)]
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        object GotoFirstBobble();
        
        /// <summary>
        /// Getter half of sApplicationName, declared as a method because the setter takes its
        /// string by reference.
        /// </summary>
        [DispId(0x68030003)]
        [SpecialName]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        string get_sApplicationName();
        
        /// <summary>
        /// Shares DispId 0x68030003 with get_sApplicationName; the BSTR is passed by reference, so
        /// the caller's variable can be altered.
        /// </summary>
        [DispId(0x68030003)]
        [SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void set_sApplicationName([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string p0);
        
        /// <summary>
        /// Only a getter is declared, so this flag is read-only through this interface.
        /// </summary>
        [DispId(0x68030002)]
        bool bOldInputFormat
        {
            [DispId(0x68030002)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        
        /// <summary>
        /// Getter of bKeineBreitenInfo, paired with the by-reference setter below under DispId
        /// 0x68030001.
        /// </summary>
        [DispId(0x68030001)]
        [SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool get_bKeineBreitenInfo();
        
        /// <summary>
        /// The bool is passed by reference and may come back changed.
        /// </summary>
        [DispId(0x68030001)]
        [SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void set_bKeineBreitenInfo([In()] [Out()] ref bool p0);
        
        /// <summary>
        /// Font name and size are both passed as strings, not numbers, and both are in-out; the
        /// result is a VARIANT.
        /// </summary>
        [DispId(0x6003008D)]
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        object SetFont([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string strFontName, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string strFontSize);
        
        /// <summary>
        /// cListe is a VBA.Collection passed by reference as an interface pointer, so the COM side
        /// can hand back a different collection object.
        /// </summary>
        [DispId(0x6003008E)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ErsetzenBietertexte([In()] [Out()] [MarshalAs(UnmanagedType.Interface)] ref VBA.Collection cListe);
        
        /// <summary>
        /// lFieldNumber is a 16-bit short here, while GeheZuNaechstesFeld passes its lFieldNumber
        /// as a 32-bit int.
        /// </summary>
        [DispId(0x6003008F)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ErsetzenBietertextSingle([In()] [Out()] ref short lFieldNumber, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string sText);
        
        /// <summary>
        /// All four arguments are in-out, so the field number, content and preceding text can all
        /// come back through the caller's variables alongside the bool result.
        /// </summary>
        [DispId(0x60030090)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool GeheZuNaechstesFeld([In()] [Out()] ref bool bAnf, [In()] [Out()] ref int lFieldNumber, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string sInhalt, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string sTextVor);
        
        /// <summary>
        /// Takes no arguments and returns nothing.
        /// </summary>
        [DispId(0x60030092)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void KorrigierenBietertexte();
        
        /// <summary>
        /// iRechterRand is a 16-bit short passed by reference and may be rewritten.
        /// </summary>
        [DispId(0x60030093)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetTextBreite([In()] [Out()] ref short iRechterRand);
        
        /// <summary>
        /// Returns nothing, so any measurements can only reach the caller through the two
        /// by-reference ints.
        /// </summary>
        [DispId(0x60030094)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void TextGetSize([In()] [Out()] ref int lWidth, [In()] [Out()] ref int lHeight);
        
        /// <summary>
        /// lLines is an optional VARIANT passed by reference, so callers may omit it; the line
        /// count itself is the int return value.
        /// </summary>
        [DispId(0x60030095)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int TextGetLineCount([In()] [Out()] [Optional()] [MarshalAs(UnmanagedType.Struct)] ref object lLines);
        
        /// <summary>
        /// bAn is passed by reference; the result is a VARIANT.
        /// </summary>
        [DispId(0x60030096)]
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        object StartErweiterteBearbeitung([In()] [Out()] ref bool bAn);
        
        /// <summary>
        /// Read-write BSTR at DispId 0x68030000, distinct from sNeuDateiName.
        /// </summary>
        [DispId(0x68030000)]
        string sDateiname
        {
            [DispId(0x68030000)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x68030000)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// The System.Array argument is marshaled as a SAFEARRAY; bAppend is optional and defaults
        /// to false.
        /// </summary>
        [DispId(0x60030097)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool MemToDoc([In()] [Out()] ref System.Array abyte, [In()] [Out()] [Optional()] [DefaultParameterValue(false)] ref bool bAppend);
        
        /// <summary>
        /// abyte is by reference, so the COM side can place a new array in the caller's variable;
        /// the bool reports the outcome.
        /// </summary>
        [DispId(0x60030098)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool DocToMem([In()] [Out()] ref System.Array abyte);
        
        /// <summary>
        /// All three string arguments are in-out BSTRs; the result is a VARIANT.
        /// </summary>
        [DispId(0x60030099)]
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        object ErsetzenEx([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string strVon, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string strBis, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string strErsetz);
        
        /// <summary>
        /// strHeader is an in-out BSTR; the result is a VARIANT.
        /// </summary>
        [DispId(0x6003009A)]
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        object SetHeader([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string strHeader);
        
        /// <summary>
        /// Same shape as SetHeader: one in-out BSTR and a VARIANT result.
        /// </summary>
        [DispId(0x6003009B)]
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        object SetFooter([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string strFooter);
        
        /// <summary>
        /// Parameterless call returning a VARIANT.
        /// </summary>
        [DispId(0x6003009C)]
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        object PrintDocument();
        
        /// <summary>
        /// Parameterless call with a bool result.
        /// </summary>
        [DispId(0x6003009D)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool IsAdressField();
        
        /// <summary>
        /// iStart is optional and defaults to -1 when omitted; the result is a 16-bit short.
        /// </summary>
        [DispId(0x6003009E)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short BobbleNext([In()] [Out()] [Optional()] [DefaultParameterValue(((short) (-1)))] ref short iStart);
        
        /// <summary>
        /// Returns a 16-bit short and takes no arguments.
        /// </summary>
        [DispId(0x6003009F)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short BobbleIndex();
        
        /// <summary>
        /// Takes a 16-bit index by reference and returns a 32-bit int.
        /// </summary>
        [DispId(0x600300A0)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int BobbleData([In()] [Out()] ref short iIndex);
        
        /// <summary>
        /// Takes a 16-bit index by reference and returns the result as a BSTR.
        /// </summary>
        [DispId(0x600300A1)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        string BobbleKategorie([In()] [Out()] ref short iIndex);
        
        /// <summary>
        /// strKategorie is an in-out BSTR; the bool is the result.
        /// </summary>
        [DispId(0x600300A2)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool BobbleIsKategorie([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string strKategorie);
        
        /// <summary>
        /// Both shorts are optional by-reference arguments with no declared default, and the 16-bit
        /// return value is separate from them.
        /// </summary>
        [DispId(0x600300A3)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short BobbleInfo([In()] [Out()] [Optional()] ref short iBobbles, [In()] [Out()] [Optional()] ref short iEmptyBobbles);
        
        /// <summary>
        /// Read-write bool; as the last member its vtable slot comes after every other member, so
        /// new members added above it would move it.
        /// </summary>
        [DispId(0x680300A4)]
        bool bShowToolbar
        {
            [DispId(0x680300A4)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x680300A4)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
    }
}
