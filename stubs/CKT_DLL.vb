' Stand-in for CKT_DLL, the terminal maker's device library (a Windows DLL that drives the real terminals).
' It simulates devices: a device is the file <serial number>.txt in the folder named by the environment
' variable CKT_DEVICES, else in "devices" beside the program, holding one clocking record a line:
' PersonID,yyyy-MM-dd HH:mm:ss,Stat (0 IN, 1 OUT). A registered device whose file exists answers.
Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Runtime.InteropServices

''' <summary>
''' Simulated terminals answer once they are registered and their record file exists; registering
''' stores the COM, USB or IP address, which CKT_GetDeviceNetInfo turns back into IP bytes. A
''' download reads the whole file into CLOCKINGRECORD structures packed in one anonymous memory
''' mapping below 2^31, and stores their count and address under a new handle.
''' CKT_GetClockingRecordProgress hands both out in a single call and then forgets the handle, so
''' each handle serves one call. The caller releases the block with CKT_FreeMemory, which unmaps
''' only addresses that Allocate handed out. An empty file gives count 0 and address 0, with no
''' mapping.
''' </summary>
Public Module CKT_DLL
    Public CLOCKINGRECORDSIZE As Integer

    <StructLayout(LayoutKind.Sequential)>
    Public Structure DEVICEINFO
        Public ID As Integer
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Public Structure NETINFO
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=4)> Public IP As Byte()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=4)> Public Mask As Byte()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=4)> Public Gateway As Byte()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=4)> Public ServerIP As Byte()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=6)> Public MAC As Byte()
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Public Structure CLOCKINGRECORD
        Public ID As Integer
        Public PersonID As Integer
        Public Stat As Integer
        Public BackupCode As Integer
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=20)> Public Time As Byte()
    End Structure

    Private ReadOnly registered As New Dictionary(Of Integer, String)
    Private ReadOnly downloads As New Dictionary(Of Integer, Integer())
    Private ReadOnly allocations As New Dictionary(Of Integer, Integer)
    Private nextHandle As Integer

    <DllImport("libc", EntryPoint:="mmap")>
    Private Function Mmap(address As IntPtr, length As IntPtr, protection As Integer, flags As Integer, fd As Integer, offset As IntPtr) As IntPtr
    End Function

    <DllImport("libc", EntryPoint:="munmap")>
    Private Function Munmap(address As IntPtr, length As IntPtr) As Integer
    End Function

    Private Function DeviceFile(sno As Integer) As String
        Dim folder As String = Environment.GetEnvironmentVariable("CKT_DEVICES")
        If String.IsNullOrEmpty(folder) Then folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "devices")
        Return Path.Combine(folder, sno & ".txt")
    End Function

    Private Function Answers(sno As Integer) As Boolean
        SyncLock registered
            Return registered.ContainsKey(sno) AndAlso File.Exists(DeviceFile(sno))
        End SyncLock
    End Function

    Private Function Register(sno As Integer, address As String) As Integer
        SyncLock registered
            registered(sno) = address
        End SyncLock
        Return 1
    End Function

    Public Function CKT_RegisterSno(sno As Integer, comPort As Integer) As Integer
        Return Register(sno, "COM" & comPort)
    End Function

    Public Function CKT_RegisterNet(sno As Integer, ip As String) As Integer
        Return Register(sno, ip)
    End Function

    Public Function CKT_RegisterUSB(sno As Integer, index As Integer) As Integer
        Return Register(sno, "USB" & index)
    End Function

    Public Function CKT_GetDeviceInfo(sno As Integer, ByRef info As DEVICEINFO) As Integer
        If Not Answers(sno) Then Return 0
        info.ID = sno
        Return 1
    End Function

    ''' <summary>The IP is the address the device was registered with; a Com or USB device has 0.0.0.0.</summary>
    Public Function CKT_GetDeviceNetInfo(sno As Integer, ByRef info As NETINFO) As Integer
        If Not Answers(sno) Then Return 0
        Dim ip As IPAddress = Nothing
        SyncLock registered
            If Not IPAddress.TryParse(registered(sno), ip) Then ip = IPAddress.Any
        End SyncLock
        info.IP = ip.GetAddressBytes()
        info.Mask = New Byte() {255, 255, 255, 0}
        info.Gateway = New Byte(3) {}
        info.ServerIP = New Byte(3) {}
        info.MAC = New Byte(5) {}
        Return 1
    End Function

    ''' <summary>Copies all of the device's records to memory below 2^31, so that an Integer holds the address.</summary>
    Public Function CKT_GetClockingNewRecordEx(sno As Integer, ByRef handle As Integer) As Integer
        If Not Answers(sno) Then Return 0
        Dim records As New List(Of CLOCKINGRECORD)
        For Each line As String In File.ReadAllLines(DeviceFile(sno))
            If line.Trim() = "" Then Continue For
            Dim fields As String() = line.Split(","c)
            Dim time As Date = Date.ParseExact(fields(1).Trim(), "yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
            records.Add(New CLOCKINGRECORD With {.ID = sno, .PersonID = CInt(fields(0)), .Stat = CInt(fields(2)),
                        .Time = Text.Encoding.ASCII.GetBytes(time.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & vbNullChar)})
        Next
        Dim address As Integer = 0
        If records.Count > 0 Then
            Dim size As Integer = Marshal.SizeOf(GetType(CLOCKINGRECORD))
            address = Allocate(records.Count * size)
            For index As Integer = 0 To records.Count - 1
                Marshal.StructureToPtr(records(index), New IntPtr(address + index * size), False)
            Next
        End If
        SyncLock downloads
            nextHandle += 1
            handle = nextHandle
            downloads(handle) = New Integer() {records.Count, address}
        End SyncLock
        Return 1
    End Function

    ''' <summary>Hands out the whole download as one batch, the last one (result 1).</summary>
    Public Function CKT_GetClockingRecordProgress(handle As Integer, ByRef count As Integer, ByRef total As Integer, ByRef address As Integer) As Integer
        SyncLock downloads
            If Not downloads.ContainsKey(handle) Then Return 0
            count = downloads(handle)(0)
            total = count
            address = downloads(handle)(1)
            downloads.Remove(handle)
        End SyncLock
        Return 1
    End Function

    Public Function CKT_FreeMemory(address As Integer) As Integer
        SyncLock allocations
            If Not allocations.ContainsKey(address) Then Return 0
            Munmap(New IntPtr(address), New IntPtr(allocations(address)))
            allocations.Remove(address)
        End SyncLock
        Return 1
    End Function

    Public Function CKT_ClearClockingRecord(sno As Integer, type As Integer, count As Integer) As Integer
        If Not Answers(sno) Then Return 0
        File.WriteAllText(DeviceFile(sno), "")
        Return 1
    End Function

    ''' <summary>An anonymous mapping; the hints ask the kernel for an address below 2^31.</summary>
    Private Function Allocate(size As Integer) As Integer
        Const PROT_READ_WRITE As Integer = 3, MAP_PRIVATE_ANONYMOUS As Integer = &H22
        For hint As Long = &H10000000L To &H70000000L Step &H1000000L
            Dim mapped As Long = Mmap(New IntPtr(hint), New IntPtr(size), PROT_READ_WRITE, MAP_PRIVATE_ANONYMOUS, -1, IntPtr.Zero).ToInt64()
            If mapped > 0 AndAlso mapped + size < Integer.MaxValue Then
                SyncLock allocations
                    allocations(CInt(mapped)) = size
                End SyncLock
                Return CInt(mapped)
            End If
            If mapped <> -1 Then Munmap(New IntPtr(mapped), New IntPtr(size))
        Next
        Throw New OutOfMemoryException("No memory below 2^31 for the clocking records.")
    End Function
End Module
