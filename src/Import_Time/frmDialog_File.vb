Option Strict Off
Option Explicit On

Namespace Import_Time
''' <summary>
''' This form has no controls or handlers, only its size and caption.
''' </summary>
Public Class frmDialog_File

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
End Namespace
