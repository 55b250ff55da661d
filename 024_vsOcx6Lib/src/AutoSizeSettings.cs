/*
 * Nine auto-size codes numbered 0 to 8. Each value is explicit, so the integers passed through COM
 * stay fixed even if the members are reordered.
 */
namespace vsOcx6Lib
{
    public enum AutoSizeSettings
    {
        
        azNone = 0,
        
        azEvenHorz = 1,
        
        azUnevenHorz = 2,
        
        azEvenVert = 3,
        
        azUnevenVert = 4,
        
        azElastHorz = 5,
        
        azElastVert = 6,
        
        azProportional = 7,
        
        azGrid = 8,
    }
}
