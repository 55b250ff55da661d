using System.Runtime.InteropServices;
using MsCreateATree;

namespace AxMsCreateATree
{
/// <summary>
/// COM sees only the implemented event interface, no generated class interface.
/// </summary>
[ClassInterface(ClassInterfaceType.None)]
public class AxMsCreateATreeControlEventMulticaster : MsCreateATree.__MsCreateATreeControl
{
    AxMsCreateATreeControl parent;

    public AxMsCreateATreeControlEventMulticaster(AxMsCreateATreeControl parent)
    {
        this.parent = parent;
    }
}

}
