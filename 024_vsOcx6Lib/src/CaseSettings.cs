/*
 * Three case codes. The cs prefix repeats the one in CapStyleSettings, but C# scopes members to
 * each enum, so they don't clash.
 */
namespace vsOcx6Lib
{
    public enum CaseSettings
    {
        
        csNone = 0,
        
        csUpper = 1,
        
        csLower = 2,
    }
}
