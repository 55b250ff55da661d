/*
 * Passes the five _vsAwkEvents callbacks on to public delegate fields. Whoever holds the interface
 * calls Begin, Scan, End, Error or Variable, and each method calls its own delegate only when one
 * is assigned, so a call with no handler does nothing. Handlers are attached by assigning these
 * fields directly.
 */
namespace vsOcx6Lib
{
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// FHidden hides the class in type library listings, and ClassInterfaceType.None means COM sees
    /// only the _vsAwkEvents interface, with no class interface generated.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _vsAwkEvents_SinkHelper : _vsAwkEvents
    {
        public _vsAwkEvents_BeginEventHandler m_BeginDelegate;
        public _vsAwkEvents_ScanEventHandler m_ScanDelegate;
        public _vsAwkEvents_EndEventHandler m_EndDelegate;
        public _vsAwkEvents_ErrorEventHandler m_ErrorDelegate;
        public _vsAwkEvents_VariableEventHandler m_VariableDelegate;
        public int m_dwCookie;
        
        public void Begin()
        {
            if ((this.m_BeginDelegate != null))
            {
                this.m_BeginDelegate();
            }
        }
        
        public void Scan()
        {
            if ((this.m_ScanDelegate != null))
            {
                this.m_ScanDelegate();
            }
        }
        
        public void End()
        {
            if ((this.m_EndDelegate != null))
            {
                this.m_EndDelegate();
            }
        }
        
        public void Error()
        {
            if ((this.m_ErrorDelegate != null))
            {
                this.m_ErrorDelegate();
            }
        }
        
        /// <summary>
        /// All three arguments go to the delegate by reference, so any value a handler writes to a,
        /// b or c is what the caller sees after Variable returns.
        /// </summary>
        public void Variable(ref string a, ref double b, ref short c)
        {
            if ((this.m_VariableDelegate != null))
            {
                this.m_VariableDelegate(ref a, ref b, ref c);
            }
        }
        
        /// <summary>
        /// Internal, so only this assembly can create a sink; it starts with no handlers and a
        /// cookie of 0.
        /// </summary>
        internal _vsAwkEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_BeginDelegate = null;
            m_ScanDelegate = null;
            m_EndDelegate = null;
            m_ErrorDelegate = null;
            m_VariableDelegate = null;
        }
    }
}
