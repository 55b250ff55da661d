// Stand-in for the reorder-list ActiveX control (MsReOrderList, the OCX behind
// AxMsReOrderList.AxMsReOrderListControl), which COM cannot create here. The build-list stand-in with only
// its answer list and the Up/Down buttons: Init fills the one list, the user puts the items in order, and
// CompileAnswer returns them as <answeritemtext> XML in that order, which VeldaNix compares item by item.
using System.Runtime.InteropServices;

namespace StandIn
{
    [Guid("7d86d856-b226-4ac9-bfec-9206f1cdfc7e")]
    [ComVisible(true)]
    public class MsReOrderListControl : MsBuildControl, MsReOrderList._MsReOrderListControl
    {
        public MsReOrderListControl() : base(true)
        {
            HideSelectionList();
        }

        public void Init(ref string pstrListLabel, ref string pstrListItems)
        {
            string none = "";
            Init(ref none, ref pstrListLabel, ref none);
            lstList1.Items.AddRange(SplitList(pstrListItems));
        }

        /// <summary>
        /// Shows the answer's items in its order, then any item it leaves out.
        /// </summary>
        public void ShowAnswer(ref string pstrListLabel, ref string pstrListItems, ref string pstrListAnswer, ref bool pblnEnabledState)
        {
            string none = "";
            ShowAnswer(ref none, ref pstrListLabel, ref pstrListItems, ref pstrListAnswer, ref pblnEnabledState);
            foreach (object item in lstList2.Items)
                lstList1.Items.Add(item);
            lstList2.Items.Clear();
        }

        string MsReOrderList._MsReOrderListControl.CompileAnswer()
        {
            return (string)CompileAnswer();
        }
    }
}
