/*
 * Nine caption positions numbered column by column, where the value is 3 × horizontal index +
 * vertical index. For example, cpCenterBottom is 3×1+2 = 5.
 */
namespace vsOcx6Lib
{
    public enum CaptionPosSettings
    {
        
        cpLeftTop = 0,
        
        cpLeftCenter = 1,
        
        cpLeftBottom = 2,
        
        cpCenterTop = 3,
        
        cpCenterCenter = 4,
        
        cpCenterBottom = 5,
        
        cpRightTop = 6,
        
        cpRightCenter = 7,
        
        cpRightBottom = 8,
    }
}
