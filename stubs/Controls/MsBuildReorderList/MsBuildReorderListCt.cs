// Stand-in for the build-and-reorder-list ActiveX control (MsBuildReorderList, the OCX behind
// AxMsBuildReorderList.AxMsBuildReorderListCt), which COM cannot create here. The build-list stand-in with
// its Up/Down buttons on: the user moves items into the answer list and puts them in order, and
// CompileAnswer returns them as <answeritemtext> XML in that order, which VeldaNix compares item by item.
using System.Runtime.InteropServices;

namespace StandIn
{
    [Guid("63e30c95-38a0-4127-95da-c7e1a6e2f71a")]
    [ComVisible(true)]
    public class MsBuildReorderListCt : MsBuildControl, MsBuildReorderList._MsBuildReorderListCt
    {
        public MsBuildReorderListCt() : base(true)
        {
        }
    }
}
