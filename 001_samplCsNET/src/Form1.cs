/*
 * Windows form that holds a device list plus shared working values for board number, address, byte
 * and word data, and a return code, with nested structs laid out for native marshaling.
 */
using System.Runtime.InteropServices;
using System.Windows.Forms;
namespace samplCsNET
{
    public class Form1 : Form
    {
        public AW_DEVICE_LIST gDeviceList;
        public int gBoardNo;
        public uint gAddress;
        public byte gBData;
        public ushort gWData;
        public int gRet;

        // AW相当で使用する定義
        //===================================================================
        public struct AW_DEVICE_INFO
        {
            public ushort BoardNo;
            public ushort BoardType;
            public uint MemSize;
        }

        public struct AW_DEVICE_LIST
        {
            public uint BoardCount;
            /// <summary>
            /// Marshaled inline as a fixed block of 128 entries right after BoardCount.
            /// </summary>
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 128)]
            public AW_DEVICE_INFO[] DeviceInfo;
        }
        //===================================================================
    }
}
