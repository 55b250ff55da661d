/*
 * Provides a hidden, sealed event sink for the control. Its public cookie starts at zero, and only
 * code in this assembly can construct it.
 */
namespace GarteZa {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class __GarteZaControl_SinkHelper : __GarteZaControl {
        
        public int m_dwCookie;
        
        internal __GarteZaControl_SinkHelper() {
            m_dwCookie = 0;
        }
    }
}
