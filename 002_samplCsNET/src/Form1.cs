/*
 * Keeps form-wide board, address, data and result fields, plus interop structs that describe
 * detected boards as a count followed by each board's number, type and memory size.
 */
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace samplCsNET
{
    public class Form1 : Form
    {
        /// <summary>
        /// The default struct leaves DeviceInfo null until an array is assigned.
        /// </summary>
        public AW_DEVICE_LIST gDeviceList = new AW_DEVICE_LIST();
        public int gBoardNo;
        public uint gAddress;
        public byte gBData;
        public ushort gWData;
        public int gRet;

        public struct AW_DEVICE_LIST
        {
            public uint BoardCount;
            /// <summary>
            /// Marshaled inline as a fixed block of 256 entries after BoardCount, not as a pointer.
            /// </summary>
            [MarshalAs(UnmanagedType.ByValArray, ArraySubType = UnmanagedType.Struct, SizeConst = 256)]
            public AW_DEVICE_INFO[] DeviceInfo;
        }

        [StructLayout(LayoutKind.Sequential)]
        public struct AW_DEVICE_INFO
        {
            public ushort BoardNo;
            public ushort BoardType;
            public uint MemSize;
        }
    }
}
