/*
 * Two file type codes: ftText is 0 and ftBinary is 1.
 */
namespace vsOcx6Lib
{
    public enum FileTypeSettings
    {
        
        ftText = 0,
        
        ftBinary = 1,
    }
}
