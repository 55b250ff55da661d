/*
 * Picture positions use the same column-by-column grid from 0 to 8 as CaptionPosSettings, then add
 * ppStretch as 9 and ppTile as 10.
 */
namespace vsOcx6Lib
{
    public enum PicturePosSettings
    {
        
        ppLeftTop = 0,
        
        ppLeftCenter = 1,
        
        ppLeftBottom = 2,
        
        ppCenterTop = 3,
        
        ppCenterCenter = 4,
        
        ppCenterBottom = 5,
        
        ppRightTop = 6,
        
        ppRightCenter = 7,
        
        ppRightBottom = 8,
        
        ppStretch = 9,
        
        ppTile = 10,
    }
}
