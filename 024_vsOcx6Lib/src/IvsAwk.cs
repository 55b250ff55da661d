/*
 * Declares the dual COM interface of the awk component. It has two indexed readers, each taking
 * and returning a 16-bit short, plus the standard AboutBox call (DispId -552). Every call runs
 * through COM interop and has no managed body.
 */
namespace vsOcx6Lib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    [TypeLibType(TypeLibTypeFlags.FOleAutomation | TypeLibTypeFlags.FDual)]
    [Guid("3B008052-905A-11D1-B4AE-444553540000")]
    [ComImport()]
    public interface IvsAwk
    {
        
        // Methods:
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(18)]
        short get_FieldAt(short index);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(19)]
        short get_PosAt(short index);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-552)]
        void AboutBox();
    }
}
