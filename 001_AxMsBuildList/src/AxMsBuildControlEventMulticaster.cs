/*
 * Keeps the AxMsBuildControl passed to its constructor and adds no members of its own to
 * MsBuildList.__MsBuildControl.
 */
using System.Runtime.InteropServices;
using MsBuildList;

namespace AxMsBuildList
{
/// <summary>
/// ClassInterfaceType.None stops COM interop from generating a class interface for this type.
/// </summary>
[ClassInterface(ClassInterfaceType.None)]
public class AxMsBuildControlEventMulticaster : MsBuildList.__MsBuildControl
{
    AxMsBuildControl parent;

    public AxMsBuildControlEventMulticaster(AxMsBuildControl parent)
    {
        this.parent = parent;
    }
}

}
