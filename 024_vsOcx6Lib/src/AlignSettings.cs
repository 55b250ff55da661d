/*
 * Alignment codes 0 to 5, used as the type of IvsIndexTab.Align.
 */
namespace vsOcx6Lib
{
    public enum AlignSettings
    {
        
        asNone = 0,
        
        asTop = 1,
        
        asBottom = 2,
        
        asLeft = 3,
        
        asRight = 4,
        
        asFill = 5,
    }
}
