using System;
using System.Runtime.InteropServices;

namespace Utilities
{
    [StructLayout(LayoutKind.Sequential)]
    public struct SCROLLINFO
    {
        public UInt32 cbSize;
        public UInt32 fMask;
        public int nMin;
        public int nMax;
        public UInt32 nPage;
        public int nPos;
        public int nTrackPos;
    }

    /// <summary>
    /// The user32 calls of the programs: scrolling a rich text box, bringing a window forward, restarting Windows.
    /// </summary>
    public class ApiCalls
    {
        public enum Messages { WM_HSCROLL = 0x114, WM_VSCROLL = 0x115, EM_SETSCROLLPOS = 0x4DE }
        public enum ScrollBarCommands { SB_LINEUP = 0, SB_LEFT = 6 }

        [StructLayout(LayoutKind.Sequential)]
        public struct POINT
        {
            public int x;
            public int y;
        }

        private const uint EWX_REBOOT = 0x02;

        [DllImport("user32.dll")]
        public static extern IntPtr SendMessage(IntPtr hWnd, Messages msg, ScrollBarCommands wParam, int lParam = 0);

        [DllImport("user32.dll")]
        public static extern IntPtr SendMessage(IntPtr hWnd, Messages msg, int wParam, ref POINT lParam);

        [DllImport("user32.dll")]
        public static extern bool GetScrollInfo(IntPtr hWnd, int fnBar, ref SCROLLINFO lpsi);

        [DllImport("user32.dll")]
        public static extern bool BringWindowToTop(IntPtr hWnd);

        [DllImport("user32.dll")]
        private static extern bool ExitWindowsEx(uint uFlags, uint dwReason);

        public static void RebootComputer()
        {
            ExitWindowsEx(EWX_REBOOT, 0);
        }
    }
}
