/*
 * Declares Win32 entry points from kernel32, setupapi and gdi32, together with the structures they
 * marshal. With them, managed code can locate a device interface and exchange data with it. The
 * SetupDi declarations serve the usual sequence: get a device list for a class GUID, enumerate an
 * interface, query its detail twice (length first, then data) and destroy the list. The device
 * path found this way can be opened with CreateFile, used with DeviceIoControl, ReadFile,
 * WriteFile or SetCommTimeouts, and closed with CloseHandle.
 */
using System;
using System.Runtime.InteropServices;

namespace melravo
{
    public class miDll
    {
        /// <summary>
        /// Passing 0 for lpOverlapped makes the call synchronous; lpBytesReturned receives the
        /// number of bytes placed in the output buffer.
        /// </summary>
        [DllImport("kernel32.dll", EntryPoint = "DeviceIoControl", CharSet = CharSet.Ansi)]
        public static extern Int32 DeviceIoControl(System.Int32 hDevice, System.Int32 dwIoControlCode, IntPtr lpInBuffer, System.Int32 nInBufferSize, IntPtr lpOutBuffer, System.Int32 nOutBufferSize, ref Int32 lpBytesReturned, System.Int32 lpOverlapped);
        /// <summary>
        /// On failure Windows returns INVALID_HANDLE_VALUE (-1), not zero, so callers must compare
        /// against -1.
        /// </summary>
        [DllImport("kernel32.dll", EntryPoint = "CreateFile", CharSet = CharSet.Ansi)]
        public static extern IntPtr CreateFile(string lpFileName, UInt32 dwDesiredAccess, System.Int32 dwShareMode, System.Int32 lpSecurityAttributes, System.Int32 dwCreationDisposition, System.Int32 dwFlagsAndAttributes, System.Int32 hTemplateFile);
        [DllImport("kernel32.dll", EntryPoint = "CloseHandle", CharSet = CharSet.Ansi)]
        public static extern Int32 CloseHandle(IntPtr handle);
        [DllImport("setupapi.dll", EntryPoint = "SetupDiGetClassDevs", CharSet = CharSet.Ansi)]
        public static extern Int32 SetupDiGetClassDevs(ref System.Guid guid, Int32 nulo, Int32 nulo1, Int32 dosO10);
        [DllImport("setupapi.dll", EntryPoint = "SetupDiEnumDeviceInterfaces", CharSet = CharSet.Ansi)]
        public static extern Int32 SetupDiEnumDeviceInterfaces(Int32 handle, Int32 nulo, ref Guid pGuid, Int32 instance, ref SP_INTERFACE_DEVICE_DATA ifData);
        [DllImport("kernel32.dll", EntryPoint = "GetLastError", CharSet = CharSet.Ansi)]
        public static extern Int32 GetLastError();
        [DllImport("setupapi.dll", EntryPoint = "SetupDiDestroyDeviceInfoList", CharSet = CharSet.Ansi)]
        public static extern void SetupDiDestroyDeviceInfoList(Int32 info);
        /// <summary>
        /// Overload with no output buffer: the call fails but fills reqLen with the byte count the
        /// detail structure needs, so it comes before the second overload.
        /// </summary>
        [DllImport("setupapi.dll", EntryPoint = "SetupDiGetDeviceInterfaceDetail", CharSet = CharSet.Ansi)]
        public static extern bool SetupDiGetDeviceInterfaceDetail1(Int32 info, ref SP_INTERFACE_DEVICE_DATA ifData, Int32 cero, Int32 cero1, ref UInt32 reqLen, Int32 nulo);
        [DllImport("setupapi.dll", EntryPoint = "SetupDiGetDeviceInterfaceDetail", CharSet = CharSet.Ansi)]
        public static extern bool SetupDiGetDeviceInterfaceDetail(Int32 info, ref SP_INTERFACE_DEVICE_DATA ifData, ref SP_DEVICE_INTERFACE_DETAIL_DATA ifDetail, UInt32 len, Int32 cero, Int32 nulo);
        [DllImport("gdi32.dll", EntryPoint = "BitBlt", CharSet = CharSet.Ansi)]
        public static extern Int32 BitBlt(IntPtr hDC, Int32 X, Int32 Y, Int32 nWidth, Int32 nHeight, IntPtr hSrcDC, Int32 XSrc, Int32 YSrc, Int32 dwRop);


        [DllImport("kernel32.dll")]
        public static extern int WriteFile(
            IntPtr hFile,
            byte[] lpBuffer,
            int nNumberOfBytesToWrite,
            out  int lpNumberOfBytesWritten,
            [In] int lpOverlapped);
        /// <summary>
        /// lpBuffer is a raw pointer, so the caller must supply unmanaged or pinned memory of at
        /// least nBufferLength bytes.
        /// </summary>
        [DllImport("kernel32.dll")]
        public static extern int ReadFile(IntPtr hFile,
           IntPtr lpBuffer,
           int nBufferLength,
           out  int lpNumberOfBytesRead,
           [In] int lpOverlapped);

        [DllImport("kernel32.dll")]
        public static extern bool SetCommTimeouts(IntPtr hFile, ref _COMMTIMEOUTS lpCommTimeouts);
    }

    /// <summary>
    /// cbSize must hold the marshalled size of this struct before enumeration; the constructor
    /// takes that size from its argument.
    /// </summary>
    public struct SP_INTERFACE_DEVICE_DATA
    {
        public Int32 cbSize;
        public System.Guid InterfaceClassGuid;
        public Int32 Flags;
        public Int32 Reserved;

        /// <summary>
        /// Estructura SP_INTERFACE_DEVICE_DATA
        /// </summary>
        public SP_INTERFACE_DEVICE_DATA(Int32 size)
        {
            cbSize = size;
            InterfaceClassGuid = new Guid();
            Flags = 0;
            Reserved = 0;
        }
    }
    public struct SP_DEVICE_INTERFACE_DETAIL_DATA
    {
        public Int32 cbSize;
        /// <summary>
        /// Marshalled inline as 128 characters directly after cbSize.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 128)]
        public char[] devicePath;

        public SP_DEVICE_INTERFACE_DETAIL_DATA(Int32 size)
        {
            // The size argument is not used; 5 is the ANSI fixed header size on 32-bit Windows, a
            // 4-byte DWORD plus one character.
            cbSize = 5;
            devicePath = new char[128];
        }

    }

    public struct miBuffer
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 128)]
        public Byte[] dato;
        /// <summary>
        /// Buffer para lectura y escritura
        /// </summary>
        public miBuffer(Int32 size)
        {
            // Allocates 2048 * 8 = 16384 bytes, whatever size is passed in.
            dato = new byte[2048 * 8];
        }
    }
}
