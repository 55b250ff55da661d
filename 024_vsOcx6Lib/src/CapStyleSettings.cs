/*
 * Caption style codes 0 to 4, used as the type of IvsIndexTab.CaptionStyle.
 */
namespace vsOcx6Lib
{
    public enum CapStyleSettings
    {
        
        csFlat = 0,
        
        csRaised = 1,
        
        csInset = 2,
        
        csRaisedLight = 3,
        
        csInsetLight = 4,
    }
}
