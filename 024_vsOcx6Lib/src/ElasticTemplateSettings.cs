/*
 * Four elastic template codes: tpNone is 0 and the templates are numbered 1 to 3.
 */
namespace vsOcx6Lib
{
    public enum ElasticTemplateSettings
    {
        
        tpNone = 0,
        
        tpDataEntry = 1,
        
        tpToolBar = 2,
        
        tpStatusLine = 3,
    }
}
