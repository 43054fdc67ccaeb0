/*
 * Win32 entry points from kernel32: LoadLibrary loads a DLL by Unicode name, and GetModuleFileName
 * fills a buffer of nSize characters with a loaded module's path.
 */
using System;
using System.Runtime.InteropServices;

namespace evrilix.ListLabel.Export
{
    internal class NativeMethods
    {
        [DllImport("kernel32", CharSet = CharSet.Unicode, SetLastError = true)]
        public static extern IntPtr LoadLibrary(string sFileName);

        [DllImport("kernel32.dll", SetLastError = true)]
        public static extern UInt32 GetModuleFileName(
        [In] IntPtr hModule,
        [Out] System.Text.StringBuilder lpFilename,
        [In][MarshalAs(UnmanagedType.U4)] int nSize
        );
    }
}
