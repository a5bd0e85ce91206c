Option Strict Off
Option Explicit On

Namespace Import_Time
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBConfig
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.LabelControl19 = New DevExpress.XtraEditors.LabelControl
        Me.txtDatabaseZK = New DevExpress.XtraEditors.TextEdit
        Me.btnbrowsZK = New DevExpress.XtraEditors.SimpleButton
        Me.btnConnZK = New DevExpress.XtraEditors.SimpleButton
        Me.btnTestConnZK = New DevExpress.XtraEditors.SimpleButton
        Me.LabelControl23 = New DevExpress.XtraEditors.LabelControl
        Me.txtpassZK = New DevExpress.XtraEditors.TextEdit
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        CType(Me.txtDatabaseZK.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtpassZK.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelControl19
        '
        Me.LabelControl19.Location = New System.Drawing.Point(25, 28)
        Me.LabelControl19.Name = "LabelControl19"
        Me.LabelControl19.Size = New System.Drawing.Size(53, 13)
        Me.LabelControl19.TabIndex = 76
        Me.LabelControl19.Text = "Database :"
        '
        'txtDatabaseZK
        '
        Me.txtDatabaseZK.Location = New System.Drawing.Point(87, 25)
        Me.txtDatabaseZK.Name = "txtDatabaseZK"
        Me.txtDatabaseZK.Size = New System.Drawing.Size(189, 20)
        Me.txtDatabaseZK.TabIndex = 74
        '
        'btnbrowsZK
        '
        Me.btnbrowsZK.Location = New System.Drawing.Point(282, 23)
        Me.btnbrowsZK.Name = "btnbrowsZK"
        Me.btnbrowsZK.Size = New System.Drawing.Size(29, 22)
        Me.btnbrowsZK.TabIndex = 75
        Me.btnbrowsZK.Text = "..."
        '
        'btnConnZK
        '
        Me.btnConnZK.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnConnZK.Appearance.Options.UseFont = True
        Me.btnConnZK.Location = New System.Drawing.Point(226, 103)
        Me.btnConnZK.Name = "btnConnZK"
        Me.btnConnZK.Size = New System.Drawing.Size(85, 25)
        Me.btnConnZK.TabIndex = 73
        Me.btnConnZK.Text = "OK"
        '
        'btnTestConnZK
        '
        Me.btnTestConnZK.Location = New System.Drawing.Point(119, 103)
        Me.btnTestConnZK.Name = "btnTestConnZK"
        Me.btnTestConnZK.Size = New System.Drawing.Size(93, 24)
        Me.btnTestConnZK.TabIndex = 72
        Me.btnTestConnZK.Text = "Test connection"
        '
        'LabelControl23
        '
        Me.LabelControl23.Location = New System.Drawing.Point(25, 52)
        Me.LabelControl23.Name = "LabelControl23"
        Me.LabelControl23.Size = New System.Drawing.Size(53, 13)
        Me.LabelControl23.TabIndex = 71
        Me.LabelControl23.Text = "Password :"
        '
        'txtpassZK
        '
        Me.txtpassZK.Location = New System.Drawing.Point(87, 49)
        Me.txtpassZK.Name = "txtpassZK"
        Me.txtpassZK.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpassZK.Size = New System.Drawing.Size(224, 20)
        Me.txtpassZK.TabIndex = 70
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmDBConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 155)
        Me.Controls.Add(Me.LabelControl19)
        Me.Controls.Add(Me.txtDatabaseZK)
        Me.Controls.Add(Me.btnbrowsZK)
        Me.Controls.Add(Me.btnConnZK)
        Me.Controls.Add(Me.btnTestConnZK)
        Me.Controls.Add(Me.LabelControl23)
        Me.Controls.Add(Me.txtpassZK)
        Me.Name = "frmDBConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ZK Database Configuration"
        CType(Me.txtDatabaseZK.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtpassZK.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelControl19 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDatabaseZK As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnbrowsZK As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnConnZK As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnTestConnZK As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl23 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtpassZK As DevExpress.XtraEditors.TextEdit
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

End Class
End Namespace
