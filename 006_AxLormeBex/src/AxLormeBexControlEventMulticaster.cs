/*
 * Keeps the owning AxLormeBexControl; ClassInterfaceType.None stops COM from generating a class
 * interface for this type.
 */
using System.Runtime.InteropServices;

namespace AxLormeBex
{
    /// <summary>
    /// Implements a multicasting for ActiveX events 
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxLormeBexControlEventMulticaster : LormeBex.__LormeBexControl
    {
        public AxLormeBexControlEventMulticaster(AxLormeBexControl parent)
        {
            this.parent = parent;
        }

        /// <summary>
        /// Assigned only in the constructor, with no null check.
        /// </summary>
        private AxLormeBexControl parent;
    }
}
