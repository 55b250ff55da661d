/*
 * Declares a COM interface over the control that adds size and colour properties to Fill,
 * RemoveScrollbars and the access key. Those three keep the same dispatch ids as in
 * _GarteZaControl, so a late-bound call by id reaches the same member through either interface.
 * The rich text box height, width and back colour can be read and written, while the user control
 * height and width can only be read. All members are extern and carried out by the COM object, so
 * any link between the two sets of sizes lives there.
 */
namespace GarteZa {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("116423FC-665D-4524-8224-4CEAFF925064")]
    [TypeLibType(((short)(16)))]
    [ComImport()]
    public interface GarteZaControl___v0 {
        
        [DispId(1745027076)]
        int ActualRichTextboxHeight {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027076)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027076)]
            [param: In()]
            set;
        }
        
        [DispId(1745027075)]
        int ActualRichTextboxWidth {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027075)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027075)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// Only a getter is declared, so C# code cannot assign this height or the width below
        /// through this interface.
        /// </summary>
        [DispId(1745027074)]
        int ActualUserControlHeight {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027074)]
            get;
        }
        
        [DispId(1745027073)]
        int ActualUserControlWidth {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027073)]
            get;
        }
        
        /// <summary>
        /// The property is a uint because OLE_COLOR is an unsigned 32-bit colour value. The alias
        /// records that type name for COM callers and tools.
        /// </summary>
        [DispId(1745027072)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint ActualBackcolor {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027072)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1745027072)]
            [param: In()]
            [param: ComAliasName("stdole.OLE_COLOR")]
            set;
        }
        
        /// <summary>
        /// Fill, RemoveScrollbars and the access key methods repeat _GarteZaControl member for
        /// member, including parameter marshaling.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1610809349)]
        void Fill([In()] [MarshalAs(UnmanagedType.BStr)] string pstrText, [Optional()] ref int plngInitialWidthSizeOfControl, [Optional()] ref int plngInitialHeightSizeOfControl);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1610809350)]
        void RemoveScrollbars();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027079)]
        string get_AccessKey();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027079)]
        void set_AccessKey([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string p0);
    }
}
