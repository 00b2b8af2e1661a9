/*
 * Forwards events that a COM object raises through a dispatch source interface to .NET delegates,
 * with one delegate per subscription. __bp_HE lists the ten dispatch ids the source calls, and
 * __bp_HE_SinkHelper implements them by invoking whichever single delegate field it holds.
 * __bp_HE_EventProvider wraps the object's IConnectionPointContainer. The first add_ call finds
 * the connection point, and each add_ creates a fresh sink, Advises it and keeps it with its
 * cookie in a list. A remove_ call finds the first sink holding an equal delegate and Unadvises it
 * by cookie; when that sink was the last one, it releases the connection point so the next add_
 * looks it up again. Every add_ and remove_ holds the provider's own monitor while it touches that
 * list and connection point.
 */
namespace briteRo
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Threading;

    /// <summary>
    /// Dispatch-only source interface that the COM object calls into. The runtime matches each
    /// incoming call by its DispId, so the numbers 1 to 10 must stay as they are for events to
    /// reach the right member.
    /// </summary>
    [ComImport]
    [Guid("90FA02F0-84C1-40DD-91A6-6114778C1B39")]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface __bp_HE
    {
        /// <summary>
        /// PreserveSig with InternalCall and MethodCodeType.Runtime leaves these members without a
        /// body here; __bp_HE_SinkHelper gives them their managed bodies.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1)]
        void Change();
        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Click();
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ErrorLoad();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(4)]
        void ErrorSave();
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Style();
        [DispId(6)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Saved([MarshalAs(UnmanagedType.BStr)] [In, Out] ref string sFileName, [In, Out] ref int lHeight, [In, Out] ref int lWidth);
        [DispId(7)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetBietertext([In, Out] ref short lFieldId, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sText);
        [DispId(8)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void PleaseSetFocus();
        [DispId(9)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ErweiterteBearbeitung([In, Out] ref bool bAn);
        [DispId(10)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetInfoFeldAssistent([In, Out] ref short iFieldID, [MarshalAs(UnmanagedType.BStr)] [In, Out] ref string sText);
    }

    /// <summary>
    /// Each delegate mirrors one interface member exactly, parameters and ref modes included, so
    /// the sink helper can pass arguments straight through; ComVisible(false) keeps them out of
    /// what COM sees.
    /// </summary>
    [ComVisible(false)]
    public delegate void __bp_HE_ChangeEventHandler();

    [ComVisible(false)]
    public delegate void __bp_HE_ClickEventHandler();

    [ComVisible(false)]
    public delegate void __bp_HE_ErrorLoadEventHandler();

    [ComVisible(false)]
    public delegate void __bp_HE_ErrorSaveEventHandler();

    /// <summary>
    /// Takes bAn by ref, matching ErweiterteBearbeitung on __bp_HE.
    /// </summary>
    [ComVisible(false)]
    public delegate void __bp_HE_ErweiterteBearbeitungEventHandler([In, Out] ref bool bAn);

    /// <summary>
    /// Its parameter list matches GetBietertext, so the id and text pass through unchanged in type
    /// and direction.
    /// </summary>
    [ComVisible(false)]
    public delegate void __bp_HE_GetBietertextEventHandler([In, Out] ref short lFieldId, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sText);

    [ComVisible(false)]
    public delegate void __bp_HE_GetInfoFeldAssistentEventHandler([In, Out] ref short iFieldID, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string sText);

    [ComVisible(false)]
    public delegate void __bp_HE_PleaseSetFocusEventHandler();

    /// <summary>
    /// Matches Saved; the ref string and ints let the handler's edits reach the event source.
    /// </summary>
    [ComVisible(false)]
    public delegate void __bp_HE_SavedEventHandler([In, Out, MarshalAs(UnmanagedType.BStr)] ref string sFileName, [In, Out] ref int lHeight, [In, Out] ref int lWidth);

    [ComVisible(false)]
    public delegate void __bp_HE_StyleEventHandler();

    /// <summary>
    /// Sink object handed to Advise; ClassInterfaceType.None means COM reaches it only through
    /// __bp_HE. The provider builds one helper per subscription and fills in exactly one delegate
    /// field, so on a given helper only one of the ten methods does anything.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class __bp_HE_SinkHelper : __bp_HE
    {
        /// <summary>
        /// The fields are public so the provider can assign the delegate and cookie directly after
        /// creating the helper.
        /// </summary>
        public __bp_HE_ChangeEventHandler m_ChangeDelegate;
        public __bp_HE_ClickEventHandler m_ClickDelegate;
        public __bp_HE_ErrorLoadEventHandler m_ErrorLoadDelegate;
        public __bp_HE_ErrorSaveEventHandler m_ErrorSaveDelegate;
        /// <summary>
        /// Cookie returned by IConnectionPoint.Advise for this helper. The remove_ methods pass it
        /// to Unadvise, so it is set before the helper goes into the provider's list.
        /// </summary>
        public int m_dwCookie;
        public __bp_HE_ErweiterteBearbeitungEventHandler m_ErweiterteBearbeitungDelegate;
        public __bp_HE_GetBietertextEventHandler m_GetBietertextDelegate;
        public __bp_HE_GetInfoFeldAssistentEventHandler m_GetInfoFeldAssistentDelegate;
        public __bp_HE_PleaseSetFocusEventHandler m_PleaseSetFocusDelegate;
        public __bp_HE_SavedEventHandler m_SavedDelegate;
        public __bp_HE_StyleEventHandler m_StyleDelegate;

        /// <summary>
        /// Each advised sink receives the Change call. A helper created for another event finds a
        /// null delegate here and returns without effect.
        /// </summary>
        public void Change()
        {
            if (this.m_ChangeDelegate != null)
            {
                this.m_ChangeDelegate();
            }
        }

        /// <summary>
        /// Same null-guarded forward; only a helper made by add_Click holds this delegate.
        /// </summary>
        public void Click()
        {
            if (this.m_ClickDelegate != null)
            {
                this.m_ClickDelegate();
            }
        }

        /// <summary>
        /// Returns silently when no ErrorLoad handler is attached to this helper.
        /// </summary>
        public void ErrorLoad()
        {
            if (this.m_ErrorLoadDelegate != null)
            {
                this.m_ErrorLoadDelegate();
            }
        }

        /// <summary>
        /// Returns silently when no ErrorSave handler is attached to this helper.
        /// </summary>
        public void ErrorSave()
        {
            if (this.m_ErrorSaveDelegate != null)
            {
                this.m_ErrorSaveDelegate();
            }
        }

        /// <summary>
        /// Forwards bAn by ref, so a value the handler assigns is what the source sees after the
        /// call.
        /// </summary>
        public void ErweiterteBearbeitung(ref bool bAn)
        {
            if (this.m_ErweiterteBearbeitungDelegate != null)
            {
                this.m_ErweiterteBearbeitungDelegate(ref bAn);
            }
        }

        /// <summary>
        /// Passes both arguments by ref; if no handler is set here, sText goes back exactly as it
        /// came in.
        /// </summary>
        public void GetBietertext(ref short lFieldId, ref string sText)
        {
            if (this.m_GetBietertextDelegate != null)
            {
                this.m_GetBietertextDelegate(ref lFieldId, ref sText);
            }
        }

        /// <summary>
        /// Like GetBietertext: with no handler, iFieldID and sText return unchanged.
        /// </summary>
        public void GetInfoFeldAssistent(ref short iFieldID, ref string sText)
        {
            if (this.m_GetInfoFeldAssistentDelegate != null)
            {
                this.m_GetInfoFeldAssistentDelegate(ref iFieldID, ref sText);
            }
        }

        /// <summary>
        /// Parameterless forward, ignored when this helper has no PleaseSetFocus delegate.
        /// </summary>
        public void PleaseSetFocus()
        {
            if (this.m_PleaseSetFocusDelegate != null)
            {
                this.m_PleaseSetFocusDelegate();
            }
        }

        /// <summary>
        /// Passes the name, height and width by ref so a handler can change them; without a handler
        /// they return unchanged.
        /// </summary>
        public void Saved(ref string sFileName, ref int lHeight, ref int lWidth)
        {
            if (this.m_SavedDelegate != null)
            {
                this.m_SavedDelegate(ref sFileName, ref lHeight, ref lWidth);
            }
        }

        /// <summary>
        /// Ignored when this helper carries no Style delegate.
        /// </summary>
        public void Style()
        {
            if (this.m_StyleDelegate != null)
            {
                this.m_StyleDelegate();
            }
        }

        /// <summary>
        /// Internal, so only this assembly creates sinks. A new helper starts with cookie 0 and
        /// every delegate null until the provider sets one.
        /// </summary>
        internal __bp_HE_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_ChangeDelegate = null;
            this.m_ClickDelegate = null;
            this.m_ErrorLoadDelegate = null;
            this.m_ErrorSaveDelegate = null;
            this.m_StyleDelegate = null;
            this.m_SavedDelegate = null;
            this.m_GetBietertextDelegate = null;
            this.m_PleaseSetFocusDelegate = null;
            this.m_ErweiterteBearbeitungDelegate = null;
            this.m_GetInfoFeldAssistentDelegate = null;
        }
    }

    internal sealed partial class __bp_HE_EventProvider : __bp_HE_Event, IDisposable
    {
        /// <summary>
        /// Live sinks, one per successful add_ call, kept in subscription order. It is null before
        /// the first add_ and again after the last sink is removed, and the remove_ methods treat
        /// null as nothing to remove.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null until Init runs and again after the last remove_; the add_ methods test it to
        /// decide whether Init is needed.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        /// <summary>
        /// Set once by the constructor and reused by each Init to look up the connection point.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;

        /// <summary>
        /// Only casts the object, and the cast throws InvalidCastException if the object does not
        /// implement IConnectionPointContainer. No connection point is requested until the first
        /// add_.
        /// </summary>
        public __bp_HE_EventProvider(object container)
        {
            this.m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) container;
        }

        /// <summary>
        /// Subscribes a Change handler by advising a new sink of its own. Adding the same delegate
        /// twice creates two sinks, so the source reaches it twice per event and it needs two
        /// remove_Change calls to detach fully.
        /// </summary>
        public void add_Change(__bp_HE_ChangeEventHandler a)
        {
            // lockTaken lets the finally block release the monitor only if Enter actually acquired
            // it.
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                // Lazy setup: the connection point and sink list are created on the first
                // subscription of any event, or on the first one after everything was removed.
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __bp_HE_SinkHelper obj2 = new __bp_HE_SinkHelper();
                int pdwCookie = 0;
                // If Advise throws, the helper never reaches the list and no cookie is recorded,
                // so the provider's state stays as before; the finally block still releases the
                // lock.
                this.m_ConnectionPoint.Advise(obj2, out pdwCookie);
                // The cookie is stored before the helper is listed, so remove_Change can later
                // Unadvise it.
                obj2.m_dwCookie = pdwCookie;
                obj2.m_ChangeDelegate = a;
                this.m_aEventSinkHelpers.Add(obj2);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same pattern as add_Change with its own sink; this sink's only non-null delegate is the
        /// Click handler.
        /// </summary>
        public void add_Click(__bp_HE_ClickEventHandler a)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                // Init runs here if no subscription of any kind is active.
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __bp_HE_SinkHelper obj2 = new __bp_HE_SinkHelper();
                int pdwCookie = 0;
                // Each subscription gets its own advise and cookie, even when the same delegate is
                // added again.
                this.m_ConnectionPoint.Advise(obj2, out pdwCookie);
                obj2.m_dwCookie = pdwCookie;
                obj2.m_ClickDelegate = a;
                this.m_aEventSinkHelpers.Add(obj2);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes an ErrorLoad handler through a new, dedicated sink.
        /// </summary>
        public void add_ErrorLoad(__bp_HE_ErrorLoadEventHandler a)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __bp_HE_SinkHelper obj2 = new __bp_HE_SinkHelper();
                int pdwCookie = 0;
                // Advise comes before the delegate and the list entry are stored, so a failure
                // leaves nothing half-registered in the list.
                this.m_ConnectionPoint.Advise(obj2, out pdwCookie);
                obj2.m_dwCookie = pdwCookie;
                obj2.m_ErrorLoadDelegate = a;
                this.m_aEventSinkHelpers.Add(obj2);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes an ErrorSave handler through a new, dedicated sink under the provider's lock.
        /// </summary>
        public void add_ErrorSave(__bp_HE_ErrorSaveEventHandler a)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __bp_HE_SinkHelper obj2 = new __bp_HE_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(obj2, out pdwCookie);
                obj2.m_dwCookie = pdwCookie;
                obj2.m_ErrorSaveDelegate = a;
                this.m_aEventSinkHelpers.Add(obj2);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a Style handler; as with the others, the sink stays in the list so
        /// remove_Style can find it and Unadvise it later.
        /// </summary>
        public void add_Style(__bp_HE_StyleEventHandler a)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __bp_HE_SinkHelper obj2 = new __bp_HE_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(obj2, out pdwCookie);
                obj2.m_dwCookie = pdwCookie;
                obj2.m_StyleDelegate = a;
                this.m_aEventSinkHelpers.Add(obj2);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a Saved handler; values it writes to the ref arguments flow back through the
        /// sink to the source.
        /// </summary>
        public void add_Saved(__bp_HE_SavedEventHandler a)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __bp_HE_SinkHelper obj2 = new __bp_HE_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(obj2, out pdwCookie);
                obj2.m_dwCookie = pdwCookie;
                obj2.m_SavedDelegate = a;
                this.m_aEventSinkHelpers.Add(obj2);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a GetBietertext handler through a new sink, which lets the handler fill in
        /// the text for the id it receives.
        /// </summary>
        public void add_GetBietertext(__bp_HE_GetBietertextEventHandler a)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __bp_HE_SinkHelper obj2 = new __bp_HE_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(obj2, out pdwCookie);
                obj2.m_dwCookie = pdwCookie;
                obj2.m_GetBietertextDelegate = a;
                this.m_aEventSinkHelpers.Add(obj2);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a PleaseSetFocus handler through a new sink.
        /// </summary>
        public void add_PleaseSetFocus(__bp_HE_PleaseSetFocusEventHandler a)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __bp_HE_SinkHelper obj2 = new __bp_HE_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(obj2, out pdwCookie);
                obj2.m_dwCookie = pdwCookie;
                obj2.m_PleaseSetFocusDelegate = a;
                this.m_aEventSinkHelpers.Add(obj2);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes an ErweiterteBearbeitung handler through a new sink; the handler may rewrite
        /// the flag it is passed.
        /// </summary>
        public void add_ErweiterteBearbeitung(__bp_HE_ErweiterteBearbeitungEventHandler a)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __bp_HE_SinkHelper obj2 = new __bp_HE_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(obj2, out pdwCookie);
                obj2.m_dwCookie = pdwCookie;
                obj2.m_ErweiterteBearbeitungDelegate = a;
                this.m_aEventSinkHelpers.Add(obj2);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a GetInfoFeldAssistent handler through a new sink.
        /// </summary>
        public void add_GetInfoFeldAssistent(__bp_HE_GetInfoFeldAssistentEventHandler a)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __bp_HE_SinkHelper obj2 = new __bp_HE_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(obj2, out pdwCookie);
                obj2.m_dwCookie = pdwCookie;
                obj2.m_GetInfoFeldAssistentDelegate = a;
                this.m_aEventSinkHelpers.Add(obj2);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// C# cannot call Finalize directly, so the method is looked up on object and invoked by
        /// reflection. Invoke dispatches virtually, so the most derived Finalize for this instance
        /// runs. SuppressFinalize afterwards keeps the GC from running it again later.
        /// </summary>
        public void Dispose()
        {
            typeof(object).GetMethod("Finalize", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(this, null);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Called only from add_ methods while they hold the lock, so it takes no lock itself. It
        /// looks up the connection point for the source interface id and starts an empty sink list.
        /// If FindConnectionPoint throws, m_ConnectionPoint stays null and the calling add_ ends
        /// without subscribing.
        /// </summary>
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint ppCP = null;
            // Guid(byte[]) reads the bytes in its own layout, with the first three fields
            // little-endian; changing any byte asks the container for a different connection
            // point.
            Guid guid = new Guid(new byte[] { 240, 2, 250, 0x90, 0xc1, 0x84, 0xdd, 0x40, 0x91, 0xa6, 0x61, 20, 0x77, 140, 0x1b, 0x39 });
            this.m_ConnectionPointContainer.FindConnectionPoint(ref guid, out ppCP);
            this.m_ConnectionPoint = (System.Runtime.InteropServices.ComTypes.IConnectionPoint) ppCP;
            // A fresh list is created on each Init, so a re-initialized provider never carries
            // sinks from before a teardown.
            this.m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Detaches the first sink, in subscription order, whose Change delegate Equals a. For a
        /// single-cast delegate, equality compares target and method, so a newly built delegate for
        /// the same method and target matches. Example: with the list [Click sink, Change sink],
        /// count is 2; index 0 has a null Change delegate and is skipped; index 1 matches and is
        /// removed and Unadvised; because count was 2, the connection point stays. A handler that
        /// was never added leaves everything unchanged.
        /// </summary>
        public void remove_Change(__bp_HE_ChangeEventHandler a)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                // A null list means no subscription is active, so there is nothing to detach.
                if (this.m_aEventSinkHelpers != null)
                {
                    // count is read before any removal. The loop breaks at once after RemoveAt, so
                    // the old count is never used to index the shrunken list.
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __bp_HE_SinkHelper helper = (__bp_HE_SinkHelper) this.m_aEventSinkHelpers[index];
                            if ((helper.m_ChangeDelegate != null) && helper.m_ChangeDelegate.Equals(a))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                // The helper is taken out of the list before Unadvise. If Unadvise
                                // throws, the list no longer holds the helper, and the exception
                                // leaves the method after the lock is released.
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // count is the size before removal, so count <= 1 means this was
                                // the only sink and the list is now empty. The COM reference is
                                // then released and both fields are nulled, so the next add_ runs
                                // Init again.
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            // Advance to the next sink; reaching count means no sink held this
                            // delegate.
                            if (++index >= count)
                            {
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same search as remove_Change, but it matches on the Click delegate; sinks for other
        /// events are skipped because their Click field is null.
        /// </summary>
        public void remove_Click(__bp_HE_ClickEventHandler a)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __bp_HE_SinkHelper helper = (__bp_HE_SinkHelper) this.m_aEventSinkHelpers[index];
                            if ((helper.m_ClickDelegate != null) && helper.m_ClickDelegate.Equals(a))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    // Example: a single Click subscription gives count 1, so
                                    // removing it releases the connection point and clears the
                                    // list.
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if (++index >= count)
                            {
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Removes one ErrorLoad subscription; if the same delegate was added twice, the second
        /// sink remains advised until another call removes it.
        /// </summary>
        public void remove_ErrorLoad(__bp_HE_ErrorLoadEventHandler a)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __bp_HE_SinkHelper helper = (__bp_HE_SinkHelper) this.m_aEventSinkHelpers[index];
                            if ((helper.m_ErrorLoadDelegate != null) && helper.m_ErrorLoadDelegate.Equals(a))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if (++index >= count)
                            {
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Removes the first ErrorSave subscription whose delegate Equals a.
        /// </summary>
        public void remove_ErrorSave(__bp_HE_ErrorSaveEventHandler a)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __bp_HE_SinkHelper helper = (__bp_HE_SinkHelper) this.m_aEventSinkHelpers[index];
                            if ((helper.m_ErrorSaveDelegate != null) && helper.m_ErrorSaveDelegate.Equals(a))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // The teardown test counts sinks for all ten events, so the
                                // connection point stays while a handler for any event remains.
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if (++index >= count)
                            {
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Removes the first Style subscription whose delegate Equals a.
        /// </summary>
        public void remove_Style(__bp_HE_StyleEventHandler a)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __bp_HE_SinkHelper helper = (__bp_HE_SinkHelper) this.m_aEventSinkHelpers[index];
                            if ((helper.m_StyleDelegate != null) && helper.m_StyleDelegate.Equals(a))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if (++index >= count)
                            {
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Removes the first Saved subscription whose delegate Equals a; sinks for other events are
        /// passed over because their Saved field is null.
        /// </summary>
        public void remove_Saved(__bp_HE_SavedEventHandler a)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __bp_HE_SinkHelper helper = (__bp_HE_SinkHelper) this.m_aEventSinkHelpers[index];
                            if ((helper.m_SavedDelegate != null) && helper.m_SavedDelegate.Equals(a))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if (++index >= count)
                            {
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Removes the first GetBietertext subscription whose delegate Equals a.
        /// </summary>
        public void remove_GetBietertext(__bp_HE_GetBietertextEventHandler a)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __bp_HE_SinkHelper helper = (__bp_HE_SinkHelper) this.m_aEventSinkHelpers[index];
                            if ((helper.m_GetBietertextDelegate != null) && helper.m_GetBietertextDelegate.Equals(a))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if (++index >= count)
                            {
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Removes the first PleaseSetFocus subscription whose delegate Equals a.
        /// </summary>
        public void remove_PleaseSetFocus(__bp_HE_PleaseSetFocusEventHandler a)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __bp_HE_SinkHelper helper = (__bp_HE_SinkHelper) this.m_aEventSinkHelpers[index];
                            if ((helper.m_PleaseSetFocusDelegate != null) && helper.m_PleaseSetFocusDelegate.Equals(a))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if (++index >= count)
                            {
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Removes the first ErweiterteBearbeitung subscription whose delegate Equals a.
        /// </summary>
        public void remove_ErweiterteBearbeitung(__bp_HE_ErweiterteBearbeitungEventHandler a)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __bp_HE_SinkHelper helper = (__bp_HE_SinkHelper) this.m_aEventSinkHelpers[index];
                            if ((helper.m_ErweiterteBearbeitungDelegate != null) && helper.m_ErweiterteBearbeitungDelegate.Equals(a))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if (++index >= count)
                            {
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Removes the first GetInfoFeldAssistent subscription whose delegate Equals a. As in the
        /// other remove_ methods, a call with no active subscriptions returns at once because the
        /// list is null.
        /// </summary>
        public void remove_GetInfoFeldAssistent(__bp_HE_GetInfoFeldAssistentEventHandler a)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __bp_HE_SinkHelper helper = (__bp_HE_SinkHelper) this.m_aEventSinkHelpers[index];
                            if ((helper.m_GetInfoFeldAssistentDelegate != null) && helper.m_GetInfoFeldAssistentDelegate.Equals(a))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if (++index >= count)
                            {
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }
    }
}
