/*
 * Mouse pointer codes for IvsIndexTab.MousePointer. Values 0 to 15 are contiguous, then mpCustom
 * jumps to 99, so any range check must accept 99 as well as 0 to 15.
 */
namespace vsOcx6Lib
{
    public enum MousePointerSettings
    {
        
        mpDefault = 0,
        
        mpArrow = 1,
        
        mpCross = 2,
        
        mpIBeam = 3,
        
        mpIcon = 4,
        
        mpSize = 5,
        
        mpSizeNESW = 6,
        
        mpSizeNS = 7,
        
        mpSizeNWSE = 8,
        
        mpSizeEW = 9,
        
        mpUpArrow = 10,
        
        mpHourglass = 11,
        
        mpNoDrop = 12,
        
        mpArrowHourGlass = 13,
        
        mpArrowQuestion = 14,
        
        mpSizeAll = 15,
        
        mpCustom = 99,
    }
}
