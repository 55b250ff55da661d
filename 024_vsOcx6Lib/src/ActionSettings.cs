/*
 * Names three action codes (scan, next line and close) as the fixed integers 0 to 2.
 */
namespace vsOcx6Lib
{
    public enum ActionSettings
    {
        
        acScan = 0,
        
        acNextLine = 1,
        
        acClose = 2,
    }
}
