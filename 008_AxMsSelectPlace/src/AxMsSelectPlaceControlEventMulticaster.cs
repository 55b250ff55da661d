/*
 * Wraps an AxMsSelectPlaceControl as an MsSelectPlace.__MsSelectPlaceControl implementation;
 * ClassInterfaceType.None keeps COM from generating a class interface for it.
 */
namespace AxMsSelectPlace

{
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxMsSelectPlaceControlEventMulticaster : MsSelectPlace.__MsSelectPlaceControl
    {
        private AxMsSelectPlaceControl parent;

        public AxMsSelectPlaceControlEventMulticaster(AxMsSelectPlaceControl parent)
        {
            // The parent is stored as given, and a null argument is not rejected here.
            this.parent = parent;
        }
    }
}
