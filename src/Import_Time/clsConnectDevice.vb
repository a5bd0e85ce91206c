' Registers one device through CKT_DLL on a background thread and reports the outcome by raising
' an event. Callers set iData to a comma-separated string of mode, device number, parameter and
' list index, then call thConnectDevice. Handlers run on that worker thread, not the caller's.
Imports System.Threading


Namespace Import_Time
Public Class clsConnectDevice
    Dim Theadreview As System.Threading.Thread
    Public Event OnconnectDevice(ByVal sender As Object)
    Public Event Onerror(ByVal sender As Object)
    Public iData As String
    Public lstIndex As String
    Private Sub ConnecDevice()
        Dim Blnerror As Boolean = False
        Dim temp = iData.Split(",")
        If temp.Length = 0 Then Exit Sub
        Dim iDeviceInfo As CKT_DLL.DEVICEINFO
        ' Field 0 picks the registration call. Mode 0 converts fields 1 and 2 to integers, mode 1
        ' passes field 2 as text, and mode 2 uses field 1 only. For example, "1,5,x,2" calls
        ' CKT_RegisterNet(5, "x") and sets lstIndex to "2".
        If temp(0) = 0 Then
            CKT_DLL.CKT_RegisterSno(CInt(temp(1)), CInt(temp(2)))
        End If
        If temp(0) = 1 Then
            CKT_DLL.CKT_RegisterNet(CInt(temp(1)), temp(2))
        End If
        If temp(0) = 2 Then
            CKT_DLL.CKT_RegisterUSB(CInt(temp(1)), 0)
        End If
        lstIndex = temp(3)
        ' A nonzero result counts as connected; zero raises Onerror.
        If CKT_DLL.CKT_GetDeviceInfo(CInt(temp(1)), iDeviceInfo) <> 0 Then
            Blnerror = True
            RaiseEvent OnconnectDevice(Me)
        Else
            RaiseEvent Onerror(Me)
            Blnerror = False
        End If
    End Sub
    ''' <summary>
    ''' Each call starts a new thread that reads iData when it runs, so iData must be set first.
    ''' </summary>
    Public Sub thConnectDevice()
        Theadreview = New Thread(AddressOf ConnecDevice)
        Theadreview.Start()
    End Sub
End Class
End Namespace
