/*
 * Bridges a COM connection point to a .NET event. Adding a handler looks up the connection point
 * on first use, using the container given to the constructor. It then advises a new sink helper
 * and keeps that helper, with its cookie and delegate, in a list. Removing a handler unadvises the
 * first helper whose delegate equals it. When the list empties, the connection point is released
 * and both fields are cleared, so a later add initializes again.
 */
namespace bp_Schnelldruck
{
    internal sealed partial class __clsSchnelldruck_EventProvider : global::bp_Schnelldruck.__clsSchnelldruck_Event, global::System.IDisposable
    {
        /// <summary>
        /// Set only by the constructor; Init reads it, so it must be a valid container before the
        /// first handler is added.
        /// </summary>
        private global::System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        private global::System.Collections.ArrayList m_aEventSinkHelpers;
        private global::System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        private void Init()
        {
            global::System.Runtime.InteropServices.ComTypes.IConnectionPoint connectionPoint = null;
            // GUID of the outgoing event interface requested from the container.
            global::System.Guid eventGuid = new global::System.Guid("d3def110-2444-4e24-ae3d-dd5c63eea7e6");
            m_ConnectionPointContainer.FindConnectionPoint(ref eventGuid, out connectionPoint);
            this.m_ConnectionPoint = ((global::System.Runtime.InteropServices.ComTypes.IConnectionPoint)(connectionPoint));
            System.Collections.ArrayList arrayList = null;
            // The list is recreated on every Init, replacing the one nulled after the last
            // removal.
            arrayList = new System.Collections.ArrayList();
            this.m_aEventSinkHelpers = arrayList;
        }
        
        public event global::bp_Schnelldruck.__clsSchnelldruck_SchnelldruckEndeEventHandler SchnelldruckEnde
        {
            add
            {
                // Both accessors lock on the instance, so adds and removes do not interleave over
                // the shared list and connection point.
                lock (this)
                {
                    if ((this.m_ConnectionPoint == null))
                    {
                        this.Init();
                    }
                    global::bp_Schnelldruck.__clsSchnelldruck_SinkHelper sinkHelper;
                    sinkHelper = new global::bp_Schnelldruck.__clsSchnelldruck_SinkHelper();
                    int cookie = 0;
                    // Advise returns the cookie that Unadvise needs later, so it is kept on the
                    // helper.
                    this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    sinkHelper.m_SchnelldruckEndeDelegate = value;
                    this.m_aEventSinkHelpers.Add(sinkHelper);
                }
            }
            remove
            {
                lock (this)
                {
                    global::bp_Schnelldruck.__clsSchnelldruck_SinkHelper sinkHelper;
                    int cookie;
                    // Null before any handler is added and after the last one is removed; removing
                    // then does nothing.
                    if ((this.m_aEventSinkHelpers == null))
                    {
                        return;
                    }
                    for (int i = 0; (i < this.m_aEventSinkHelpers.Count); i = (i + 1))
                    {
                        sinkHelper = ((global::bp_Schnelldruck.__clsSchnelldruck_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        // Only the first match is removed: a delegate added twice needs two
                        // removes.
                        if (((sinkHelper.m_SchnelldruckEndeDelegate != null) 
                                    && sinkHelper.m_SchnelldruckEndeDelegate.Equals(value)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            cookie = sinkHelper.m_dwCookie;
                            this.m_ConnectionPoint.Unadvise(cookie);
                            // Once the last helper is gone, the connection point is released and
                            // the state is reset.
                            if ((this.m_aEventSinkHelpers.Count <= 0))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }
        
        public __clsSchnelldruck_EventProvider(object pointContainer)
        {
            this.m_ConnectionPointContainer = ((global::System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(pointContainer));
        }
        
        public void Dispose()
        {
            // Reflection invoke dispatches virtually, so any Finalize override runs now;
            // SuppressFinalize stops the collector from running it again.
            typeof(object).GetMethod("Finalize", global::System.Reflection.BindingFlags.Instance | global::System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            System.GC.SuppressFinalize(this);
        }
    }
}
