// Stand-in for the Windows functions the program declares (kernel32 GetPrivateProfileString, shell32
// ShellExecute, user32 FindWindow/ShowWindow/SetForegroundWindow), with the same names and shapes, doing the
// work here: the INI file is read with System.IO, a file or URL is handed to xdg-open, and windows are
// found by title and raised through Xlib. Each module is a VB standard module, so the program's calls
// bind to it once its Declare line gives way.
using System;
using System.Diagnostics;
using System.IO;
using System.Runtime.InteropServices;
using Microsoft.VisualBasic.CompilerServices;

namespace WindowsApi
{
    [StandardModule]
    public static class Kernel32
    {
        // Copies the value of key in section (or the default) into the buffer, ended by a null character,
        // and returns the number of characters copied. Names match in any letter case.
        public static int GetPrivateProfileString(string lpApplicationName, string lpKeyName, string lpDefault, ref string lpReturnedString, int nSize, string lpFileName)
        {
            string value = ReadValue(lpApplicationName, lpKeyName, lpFileName) ?? lpDefault ?? "";
            if (value.Length > nSize - 1)
                value = value.Substring(0, Math.Max(0, nSize - 1));
            string rest = lpReturnedString.Length > value.Length + 1 ? lpReturnedString.Substring(value.Length + 1) : "";
            lpReturnedString = value + "\0" + rest;
            return value.Length;
        }

        private static string ReadValue(string section, string key, string fileName)
        {
            string path = Files.Native(fileName);
            if (!File.Exists(path))
                return null;
            bool inSection = false;
            foreach (string raw in File.ReadAllLines(path))
            {
                string line = raw.Trim();
                if (line.StartsWith("[") && line.EndsWith("]"))
                {
                    inSection = string.Equals(line.Substring(1, line.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase);
                    continue;
                }
                int eq = line.IndexOf('=');
                if (inSection && eq > 0 && string.Equals(line.Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase))
                {
                    string value = line.Substring(eq + 1).Trim();
                    if (value.Length >= 2 && (value[0] == '"' || value[0] == '\'') && value[value.Length - 1] == value[0])
                        value = value.Substring(1, value.Length - 2);
                    return value;
                }
            }
            return null;
        }
    }

    [StandardModule]
    public static class Shell32
    {
        // Opens the file or URL with the desktop's handler. Returns more than 32 on success, 2 when the file
        // does not exist, as ShellExecute does.
        public static int ShellExecute(int hwnd, string lpOperation, string lpFile, string lpParameters, string lpDirectory, int nShowCmd)
        {
            bool url = lpFile.Contains("://");
            string target = url ? lpFile : Files.Native(lpFile);
            if (!url && !Path.IsPathRooted(target) && !string.IsNullOrEmpty(lpDirectory))
                target = Path.Combine(Files.Native(lpDirectory), target);
            if (!url && !File.Exists(target))
                return 2;
            ProcessStartInfo info = new ProcessStartInfo("xdg-open") { UseShellExecute = false };
            info.Arguments = "\"" + target.Replace("\"", "\\\"") + "\"";
            if (!string.IsNullOrEmpty(lpDirectory) && Directory.Exists(Files.Native(lpDirectory)))
                info.WorkingDirectory = Files.Native(lpDirectory);
            Process.Start(info);
            return 42;
        }
    }

    [StandardModule]
    public static class User32
    {
        // Returns the top-level X window whose title is lpWindowName (the class name is not used), or 0. A
        // window manager puts a top-level window in a frame, so the root's grandchildren are searched too.
        public static int FindWindow(string lpClassName, string lpWindowName)
        {
            IntPtr display = XOpenDisplay(IntPtr.Zero);
            if (display == IntPtr.Zero)
                return 0;
            try
            {
                return (int)Find(display, XDefaultRootWindow(display), lpWindowName, 2);
            }
            finally
            {
                XCloseDisplay(display);
            }
        }

        public static int ShowWindow(int hwnd, int nCmdShow)
        {
            return WithDisplay(display => XMapRaised(display, (IntPtr)hwnd));
        }

        public static int SetForegroundWindow(int hwnd)
        {
            return WithDisplay(display =>
            {
                XRaiseWindow(display, (IntPtr)hwnd);
                return XSetInputFocus(display, (IntPtr)hwnd, RevertToParent, IntPtr.Zero);
            });
        }

        private const int RevertToParent = 2;

        private static long Find(IntPtr display, IntPtr window, string title, int depth)
        {
            IntPtr name;
            if (XFetchName(display, window, out name) != 0 && name != IntPtr.Zero)
            {
                bool match = Marshal.PtrToStringAnsi(name) == title;
                XFree(name);
                if (match)
                    return (long)window;
            }
            IntPtr root, parent, children;
            uint count;
            if (depth == 0 || XQueryTree(display, window, out root, out parent, out children, out count) == 0)
                return 0;
            try
            {
                for (int i = 0; i < count; i++)
                {
                    long found = Find(display, Marshal.ReadIntPtr(children, i * IntPtr.Size), title, depth - 1);
                    if (found != 0)
                        return found;
                }
                return 0;
            }
            finally
            {
                if (children != IntPtr.Zero)
                    XFree(children);
            }
        }

        private static int WithDisplay(Func<IntPtr, int> action)
        {
            IntPtr display = XOpenDisplay(IntPtr.Zero);
            if (display == IntPtr.Zero)
                return 0;
            try
            {
                int result = action(display);
                XFlush(display);
                return result;
            }
            finally
            {
                XCloseDisplay(display);
            }
        }

        [DllImport("libX11.so.6")] private static extern IntPtr XOpenDisplay(IntPtr name);
        [DllImport("libX11.so.6")] private static extern int XCloseDisplay(IntPtr display);
        [DllImport("libX11.so.6")] private static extern IntPtr XDefaultRootWindow(IntPtr display);
        [DllImport("libX11.so.6")] private static extern int XQueryTree(IntPtr display, IntPtr window, out IntPtr root, out IntPtr parent, out IntPtr children, out uint count);
        [DllImport("libX11.so.6")] private static extern int XFetchName(IntPtr display, IntPtr window, out IntPtr name);
        [DllImport("libX11.so.6")] private static extern int XFree(IntPtr data);
        [DllImport("libX11.so.6")] private static extern int XMapRaised(IntPtr display, IntPtr window);
        [DllImport("libX11.so.6")] private static extern int XRaiseWindow(IntPtr display, IntPtr window);
        [DllImport("libX11.so.6")] private static extern int XSetInputFocus(IntPtr display, IntPtr window, int revertTo, IntPtr time);
        [DllImport("libX11.so.6")] private static extern int XFlush(IntPtr display);
    }

    internal static class Files
    {
        // A Windows path ("C:\App\muplw.plf" style separators) as this system writes it.
        public static string Native(string path)
        {
            return Path.DirectorySeparatorChar == '/' ? path.Replace('\\', '/') : path;
        }
    }
}
