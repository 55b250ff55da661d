/*
 * Flood direction codes: fdNone is 0 and the four directions are numbered 1 to 4.
 */
namespace vsOcx6Lib
{
    public enum FloodDirSettings
    {
        
        fdNone = 0,
        
        fdRight = 1,
        
        fdLeft = 2,
        
        fdUp = 3,
        
        fdDown = 4,
    }
}
