/*
 * Appearance codes 0 to 3, used as the type of IvsIndexTab.Appearance (DispId -520).
 */
namespace vsOcx6Lib
{
    public enum AppearanceSettings
    {
        
        apFlat = 0,
        
        ap3D = 1,
        
        apRaised = 2,
        
        apInset = 3,
    }
}
