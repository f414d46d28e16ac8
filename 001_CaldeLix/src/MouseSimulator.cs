/*
 * Synthesizes mouse button clicks through the Win32 SendInput function, using INPUT records whose
 * fields mirror the native structures. Each click method fills one INPUT for the button press and
 * one for the release, and sends them in that order, each in its own SendInput call. No
 * coordinates or move flag are set, so the click lands wherever the cursor already is. The credit
 * card page calls the left click each time its browser finishes a navigation.
 */
using System;
using System.Runtime.InteropServices;

namespace CaldeLix
{
    public class MouseSimulator
    {
        [StructLayout(LayoutKind.Sequential)]
        private struct HARDWAREINPUT
        {
            public int uMsg;
            public short wParamL;
            public short wParamH;
        }

        [StructLayout(LayoutKind.Sequential)]
        private struct INPUT
        {
            public SendInputEventType type;
            public MouseKeybdhardwareInputUnion mkhi;
        }

        [StructLayout(LayoutKind.Sequential)]
        private struct KEYBDINPUT
        {
            public ushort wVk;
            public ushort wScan;
            public uint dwFlags;
            public uint time;
            public IntPtr dwExtraInfo;
        }

        /// <summary>
        /// Bit flags for MouseInputData.dwFlags; only the left and right down/up flags are used
        /// here.
        /// </summary>
        [Flags]
        private enum MouseEventFlags : uint
        {
            MOUSEEVENTF_MOVE = 0x0001,
            MOUSEEVENTF_LEFTDOWN = 0x0002,
            MOUSEEVENTF_LEFTUP = 0x0004,
            MOUSEEVENTF_RIGHTDOWN = 0x0008,
            MOUSEEVENTF_RIGHTUP = 0x0010,
            MOUSEEVENTF_MIDDLEDOWN = 0x0020,
            MOUSEEVENTF_MIDDLEUP = 0x0040,
            MOUSEEVENTF_XDOWN = 0x0080,
            MOUSEEVENTF_XUP = 0x0100,
            MOUSEEVENTF_WHEEL = 0x0800,
            MOUSEEVENTF_VIRTUALDESK = 0x4000,
            MOUSEEVENTF_ABSOLUTE = 0x8000
        }

        [StructLayout(LayoutKind.Sequential)]
        private struct MouseInputData
        {
            public int dx;
            public int dy;
            public uint mouseData;
            public MouseEventFlags dwFlags;
            public uint time;
            public IntPtr dwExtraInfo;
        }

        /// <summary>
        /// All three members start at offset 0, so the union is as large as its largest member and
        /// the marshaled INPUT size matches the native one.
        /// </summary>
        [StructLayout(LayoutKind.Explicit)]
        private struct MouseKeybdhardwareInputUnion
        {
            [FieldOffset(0)] public MouseInputData mi;

            [FieldOffset(0)] public KEYBDINPUT ki;

            [FieldOffset(0)] public HARDWAREINPUT hi;
        }

        /// <summary>
        /// Values 0, 1 and 2 follow declaration order and match the native input type codes, so the
        /// order must not change.
        /// </summary>
        private enum SendInputEventType
        {
            InputMouse,
            InputKeyboard,
            InputHardware
        }

        [DllImport("user32.dll", SetLastError = true)]
        private static extern uint SendInput(uint nInputs, ref INPUT pInputs, int cbSize);

        public static void ClickLeftMouseButton()
        {
            var objMouseDowninput = new INPUT();
            objMouseDowninput.type = SendInputEventType.InputMouse;
            objMouseDowninput.mkhi.mi.dwFlags = MouseEventFlags.MOUSEEVENTF_LEFTDOWN;
            // One record per call, and cbSize must equal the native INPUT size or SendInput fails.
            SendInput(1, ref objMouseDowninput, Marshal.SizeOf(new INPUT()));

            var objMouseUpinput = new INPUT();
            objMouseUpinput.type = SendInputEventType.InputMouse;
            // The release completes the click; sending only the press would leave the button held
            // down.
            objMouseUpinput.mkhi.mi.dwFlags = MouseEventFlags.MOUSEEVENTF_LEFTUP;
            SendInput(1, ref objMouseUpinput, Marshal.SizeOf(new INPUT()));
        }

        public static void ClickRightMouseButton()
        {
            var objMouseDowninput = new INPUT();
            objMouseDowninput.type = SendInputEventType.InputMouse;
            // Same press-then-release pattern as the left click, with the right-button flags.
            objMouseDowninput.mkhi.mi.dwFlags = MouseEventFlags.MOUSEEVENTF_RIGHTDOWN;
            SendInput(1, ref objMouseDowninput, Marshal.SizeOf(new INPUT()));

            var objMouseUpinput = new INPUT();
            objMouseUpinput.type = SendInputEventType.InputMouse;
            objMouseUpinput.mkhi.mi.dwFlags = MouseEventFlags.MOUSEEVENTF_RIGHTUP;
            SendInput(1, ref objMouseUpinput, Marshal.SizeOf(new INPUT()));
        }
    }
}
