// Stand-in for Windows' calculator (%SystemRoot%\System32\calc.exe, which the question form's Calculator
// button starts): hands on to the X calculator, xcalc, whose window is titled "Calculator".
using System.Diagnostics;

namespace CalcStandIn
{
    internal static class Program
    {
        private static void Main()
        {
            Process.Start(new ProcessStartInfo("xcalc") { UseShellExecute = false });
        }
    }
}
