/*
 * Decides whether the user is idle by subtracting the last input tick reported by the Windows
 * user32 API from the current tick count. The difference is truncated to whole seconds, and 30
 * seconds or more counts as idle.
 */
using System;
using System.Runtime.InteropServices;

namespace Engine
{
    public class Idle
    {
        [StructLayout(LayoutKind.Sequential)]
        private struct LASTINPUTINFO
        {
            [MarshalAs(UnmanagedType.U4)]
            public uint cbSize;

            [MarshalAs(UnmanagedType.U4)]
            public uint dwTime;

            public static readonly int SizeOf = Marshal.SizeOf(typeof(LASTINPUTINFO));
        }

        [DllImport("user32.dll")]
        private static extern bool GetLastInputInfo(ref LASTINPUTINFO plii);

        public static bool IsUserIdle()
        {
            uint idleTime = (uint)Environment.TickCount - GetLastInputEventTickCount();
            // Integer division truncates, so a difference of 45900 ms gives 45 seconds and counts
            // as idle, while 29999 ms gives 29 and does not.
            idleTime = idleTime > 0 ? idleTime / 1000 : 0;
            return idleTime >= 30;
        }

        private static uint GetLastInputEventTickCount()
        {
            LASTINPUTINFO plii = new LASTINPUTINFO()
            {
                cbSize = (uint)Marshal.SizeOf(typeof(LASTINPUTINFO)),
                dwTime = 0
            };

            try
            {
                // When the call fails or the entry point is missing, 0 is returned, so the
                // subtraction above yields the whole tick count.
                if (!GetLastInputInfo(ref plii))
                    return 0;
            }
            catch (EntryPointNotFoundException)
            {
                // No user32 under Mono: the call fails as above.
                return 0;
            }

            return plii.dwTime;
        }
    }
}
