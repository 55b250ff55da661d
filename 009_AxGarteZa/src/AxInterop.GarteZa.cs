/*
 * Implements the GarteZa.__GarteZaControl interface with a class that keeps the AxGarteZaControl
 * passed to its constructor.
 */
#pragma warning disable 1591

namespace AxGarteZa {
    /// <summary>
    /// ClassInterfaceType.None generates no class interface for COM, so COM sees only the
    /// implemented interfaces.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxGarteZaControlEventMulticaster : GarteZa.__GarteZaControl {

        private AxGarteZaControl parent;

        public AxGarteZaControlEventMulticaster(AxGarteZaControl parent) {
            this.parent = parent;
        }
    }
}
#pragma warning restore 1591
