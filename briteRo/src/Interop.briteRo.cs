/*
 * Declares a managed wrapper for a COM class so that .NET code can create it and call its members
 * directly. The class has no implementation of its own. Every member is an extern method marked
 * InternalCall, so the runtime forwards each call to the COM object and marshals arguments
 * according to each parameter's attributes. Properties appear as get_/set_ method pairs that share
 * one DispId. Most parameters are passed by reference in both directions, so the COM side can
 * overwrite the caller's variable.
 */
namespace briteRo
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComImport with this Guid makes `new bp_HEClass()` ask COM to create the object with that
    /// class ID, so construction fails with a COMException unless the server is registered.
    /// ClassInterfaceType.None adds no generated class interface. The ComSourceInterfaces string is
    /// a null-separated list of event interface names, ended by a double null, and here it names
    /// one interface.
    /// </summary>
    [Guid("A1D92081-35B0-49D2-9F47-BFCA8DB4C757"), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("briteRo.__bp_HE\0\0"), TypeLibType((short) 36), ComImport]
    public class bp_HEClass : _bp_HE, bp_HE, __bp_HE_Event
    {
        /// <summary>
        /// Virtual extern with InternalCall means there is no managed body; the call goes through
        /// the COM interop layer. The [In, Out] ref argument must be a variable, and after the call
        /// it holds whatever value the COM method left in it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030034)]
        public virtual extern bool bBieterTextArt([In, Out] ref int lposanf);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030035)]
        public virtual extern bool bBietertextKennunginEinfuegefeld([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object lt, [In, Out] ref int lposanf, [In, Out] ref int lposende);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030036)]
        public virtual extern void Go2NextField([In, Out] ref int lCurPos);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030037)]
        public virtual extern void SetzenFarbeFelderAssistent();
        /// <summary>
        /// The Collection comes back as a COM interface pointer wrapped in a runtime callable
        /// wrapper, not as a managed collection.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030038)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern VBA.Collection sGetNextFieldtextAfterCurPos();
        /// <summary>
        /// The getter and setter share DispId 0x6803002b, and that shared id is what binds them
        /// into one COM property; SpecialName marks them as accessors.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803002b), SpecialName]
        public virtual extern bool get_EnableEvents();
        /// <summary>
        /// Even the property setter takes its value by reference, so callers must pass a variable
        /// rather than a literal.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803002b), SpecialName]
        public virtual extern void set_EnableEvents([In, Out] ref bool RHS);
        /// <summary>
        /// Here the setter is declared before the getter; the order has no effect, because the
        /// accessors are paired by DispId.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803002a), SpecialName]
        public virtual extern void set_m_nHeBreite([In, Out] ref int RHS);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803002a), SpecialName]
        public virtual extern int get_m_nHeBreite();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030029), SpecialName]
        public virtual extern void set_IsEasy([In, Out] ref bool RHS);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030029), SpecialName]
        public virtual extern bool get_IsEasy();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030039)]
        public virtual extern void InsertZaehler();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003003a)]
        public virtual extern void Refresh();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003003b)]
        public virtual extern bool FastLoadDoc();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003003c)]
        public virtual extern bool LoadDoc([In, Out, Optional, DefaultParameterValue(false)] ref bool bAppend);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003003d)]
        public virtual extern bool SaveDoc([In, Out, Optional, DefaultParameterValue((short) 0)] ref short nFileFormat);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003003e)]
        public virtual extern bool sInsertData([In, Out, MarshalAs(UnmanagedType.BStr)] ref string sData);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003004d)]
        public virtual extern int lSetTexbausteinWithF12();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003004e)]
        public virtual extern void SetTexbausteinWithTastenKennung([In] int lkey);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030064)]
        public virtual extern void EditTextBausteinOhneAllg([In, Out, MarshalAs(UnmanagedType.BStr)] ref string sText);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030073)]
        public virtual extern bool InsertBobbel();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030074)]
        public virtual extern bool InsertAdresse();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030075)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string sGetKurztext([In, Out, Optional, DefaultParameterValue(2)] ref int lLines);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030076)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object InsertDatenBrief();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030077)]
        public virtual extern bool bHeSearch([In, Out, MarshalAs(UnmanagedType.BStr), Optional, DefaultParameterValue("")] ref string sSuchtext);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030078)]
        public virtual extern bool bHeExtSearch([In, MarshalAs(UnmanagedType.BStr)] string sSuchtext, [In] bool bExact, [In] bool bvorwaerts, [In] bool bAbAnfang);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030079)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object Geandert();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003007a)]
        public virtual extern bool bAppendFile([In, Out, MarshalAs(UnmanagedType.BStr)] ref string sDateiname);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003007b)]
        public virtual extern void InitNewDoc();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003007c)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string sGetRtfText([In, Out, Optional, DefaultParameterValue(false)] ref bool bAlles);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003007d)]
        public virtual extern bool bSetRtfText([In, Out, MarshalAs(UnmanagedType.BStr)] ref string sRTFBlock, [In, Out, Optional, DefaultParameterValue(false)] ref bool bAlles);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003007f)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object GetTextControl();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030083)]
        public virtual extern short GetNextFieldAfterPos([In, Out] ref int curpos);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030084)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object GotoFirstBobble();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030003), SpecialName]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_sApplicationName();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030003), SpecialName]
        public virtual extern void set_sApplicationName([In, Out, MarshalAs(UnmanagedType.BStr)] ref string RHS);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030001), SpecialName]
        public virtual extern bool get_bKeineBreitenInfo();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030001), SpecialName]
        public virtual extern void set_bKeineBreitenInfo([In, Out] ref bool RHS);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003008d)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object SetFont([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strFontName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string strFontSize);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003008e)]
        public virtual extern void ErsetzenBietertexte([In, Out, MarshalAs(UnmanagedType.Interface)] ref VBA.Collection cListe);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003008f)]
        public virtual extern void ErsetzenBietertextSingle([In, Out] ref short lFieldNumber, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sText);
        /// <summary>
        /// All four arguments are [In, Out], so after the call the caller's variables may hold new
        /// values.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030090)]
        public virtual extern bool GeheZuNaechstesFeld([In, Out] ref bool bAnf, [In, Out] ref int lFieldNumber, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sInhalt, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sTextVor);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030092)]
        public virtual extern void KorrigierenBietertexte();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030093)]
        public virtual extern void SetTextBreite([In, Out] ref short iRechterRand);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030094)]
        public virtual extern void TextGetSize([In, Out] ref int lWidth, [In, Out] ref int lHeight);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030095)]
        public virtual extern int TextGetLineCount([In, Out, MarshalAs(UnmanagedType.Struct), Optional] ref object lLines);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030096)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object StartErweiterteBearbeitung([In, Out] ref bool bAn);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030097)]
        public virtual extern bool MemToDoc([In, Out] ref System.Array abyte, [In, Out, Optional, DefaultParameterValue(false)] ref bool bAppend);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030098)]
        public virtual extern bool DocToMem([In, Out] ref System.Array abyte);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030099)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object ErsetzenEx([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strVon, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string strBis, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string strErsetz);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003009a)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object SetHeader([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strHeader);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003009b)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object SetFooter([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strFooter);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003009c)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object PrintDocument();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003009d)]
        public virtual extern bool IsAdressField();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003009e)]
        public virtual extern short BobbleNext([In, Out, Optional, DefaultParameterValue((short) -1)] ref short iStart);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003009f)]
        public virtual extern short BobbleIndex();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x600300a0)]
        public virtual extern int BobbleData([In, Out] ref short iIndex);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x600300a1)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string BobbleKategorie([In, Out] ref short iIndex);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x600300a2)]
        public virtual extern bool BobbleIsKategorie([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strKategorie);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x600300a3)]
        public virtual extern short BobbleInfo([In, Out, Optional] ref short iBobbles, [In, Out, Optional] ref short iEmptyBobbles);
    }
}
