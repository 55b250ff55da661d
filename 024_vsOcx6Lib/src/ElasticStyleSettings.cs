/*
 * Three elastic style codes, 0 to 2, kept as explicit integers for COM.
 */
namespace vsOcx6Lib
{
    public enum ElasticStyleSettings
    {
        
        esClassic = 0,
        
        esFrameTop = 1,
        
        esFrameBottom = 2,
    }
}
