/*
 * Checks that Form1 can be shown, then that AW_DEVICE_LIST marshals to a 4-byte board count
 * followed by 256 eight-byte device entries. Only the first and last entries are filled and
 * compared byte by byte, so the entries must keep their order with no padding between them.
 */
using System;
using System.Runtime.InteropServices;
using Xunit;

namespace samplCsNET.Tests
{
    public class Form1Tests
    {
        [Fact]
        public void Form1OpensAndItsDeviceListMarshalsTo256EntriesInOrder()
        {
            using (var form = new Form1())
            {
                form.Show();
                Assert.True(form.Visible);
            }

            var list = new Form1.AW_DEVICE_LIST { BoardCount = 2, DeviceInfo = new Form1.AW_DEVICE_INFO[256] };
            list.DeviceInfo[0] = new Form1.AW_DEVICE_INFO { BoardNo = 1, BoardType = 0x20, MemSize = 0xFF };
            list.DeviceInfo[256 - 1] = new Form1.AW_DEVICE_INFO { BoardNo = 0xF, BoardType = 0x21, MemSize = 0x12345678 };
            // 4 + 256 * 8 = 2052 bytes.
            int size = 4 + 256 * 8;
            Assert.Equal(size, Marshal.SizeOf(typeof(Form1.AW_DEVICE_LIST)));

            IntPtr block = Marshal.AllocHGlobal(size);
            try
            {
                Marshal.StructureToPtr(list, block, false);
                var bytes = new byte[size];
                Marshal.Copy(block, bytes, 0, size);
                Assert.Equal(2u, BitConverter.ToUInt32(bytes, 0));
                // The expected bytes give a two-byte board number, a two-byte board type and a
                // four-byte memory size, each stored little-endian.
                Assert.Equal(new byte[] { 1, 0, 0x20, 0, 0xFF, 0, 0, 0 }, Slice(bytes, 4));
                // The last entry starts at 2052 - 8 = 2044, and 0x12345678 is stored low byte
                // first as 78 56 34 12.
                Assert.Equal(new byte[] { 0xF, 0, 0x21, 0, 0x78, 0x56, 0x34, 0x12 }, Slice(bytes, size - 8));
            }
            finally
            {
                Marshal.FreeHGlobal(block);
            }
        }

        private static byte[] Slice(byte[] bytes, int start)
        {
            var entry = new byte[8];
            Array.Copy(bytes, start, entry, 0, 8);
            return entry;
        }
    }
}
