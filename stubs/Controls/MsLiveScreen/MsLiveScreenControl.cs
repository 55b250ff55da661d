// Stand-in for the MsLiveScreen OCX (control class MsLiveScreenControl, CLSID A179DBEE-2DD5-430E-A8D0-E42E04263C08),
// which can't be had here. Its interface is MsConsole's plus RoundUp, and the program shows and scores both
// alike, so it is the MsConsole stand-in's simulated screen (same question and answer XML, described there);
// a screen shot for the background is an imagebox control placed first.
using System;
using System.Runtime.InteropServices;

namespace MsLiveScreenStandIn
{
    [Guid("A179DBEE-2DD5-430E-A8D0-E42E04263C08")]
    public class MsLiveScreenControl : MsConsoleStandIn.MsConsoleControl, MsLiveScreen._MsLiveScreenControl
    {
        // plngValue rounded up to a whole multiple of plngRound.
        public int RoundUp(int plngValue, ref int plngRound)
        {
            return plngRound == 0 ? plngValue : (int)Math.Ceiling((double)plngValue / plngRound) * plngRound;
        }
    }
}
