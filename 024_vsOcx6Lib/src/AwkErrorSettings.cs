/*
 * Error codes for the awk component. Only aerNone is zero, and each of the fifteen failure kinds
 * has its own value from 1 to 15, so a comparison with zero tells no-error from any failure.
 */
namespace vsOcx6Lib
{
    public enum AwkErrorSettings
    {
        
        aerNone = 0,
        
        aerCantOpen = 1,
        
        aerLineTooLong = 2,
        
        aerFieldTooLong = 3,
        
        aerBadFieldGet = 4,
        
        aerBadFieldSet = 5,
        
        aerSyntax = 6,
        
        aerBadToken = 7,
        
        aerBalance = 8,
        
        aerDivBy0 = 9,
        
        aerDomain = 10,
        
        aerSingularity = 11,
        
        aerOverflow = 12,
        
        aerPartialLoss = 13,
        
        aerTotalLoss = 14,
        
        aerUnderflow = 15,
    }
}
