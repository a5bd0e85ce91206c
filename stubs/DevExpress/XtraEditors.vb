' Stand-in for DevExpress.XtraEditors (a commercial library not served here): editors built on Windows Forms controls.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors.Controls

    Public Enum BorderStyles
        [Default]
        NoBorder
        Simple
    End Enum

    Public Enum ButtonPredefines
        Combo
        Ellipsis
    End Enum

    Public Class EditorButton
        Public ReadOnly Property Kind As ButtonPredefines

        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub
    End Class

    Public Class RadioGroupItem
        Public ReadOnly Property Value As Object
        Public ReadOnly Property Description As String

        Public Sub New(value As Object, description As String)
            Me.Value = value
            Me.Description = description
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Mask

    Public Enum MaskType
        None
        Numeric
        RegEx
    End Enum

    Public Enum AutoCompleteType
        [Default]
        None
        Strong
        Optimistic
    End Enum

    Public Class MaskProperties
        Public Property EditMask As String
        Public Property MaskType As MaskType
        Public Property AutoComplete As AutoCompleteType
        Public Property UseMaskAsDisplayFormat As Boolean
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItem
        Implements ISupportInitialize

        Public Property Name As String

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemProgressBar
        Inherits RepositoryItem
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem
        Private ReadOnly owner As TextBox

        Public ReadOnly Property Mask As New Mask.MaskProperties

        Public Sub New(owner As TextBox)
            Me.owner = owner
        End Sub

        Public Property PasswordChar As Char
            Get
                Return owner.PasswordChar
            End Get
            Set(value As Char)
                owner.PasswordChar = value
            End Set
        End Property
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItem
        Private ReadOnly owner As ComboBox

        ''' <summary>
        ''' These buttons are only stored, and the combo box keeps its own drop-down arrow. A
        ''' DevExpress ComboBoxEdit draws the buttons listed here.
        ''' </summary>
        Public ReadOnly Property Buttons As New List(Of EditorButton)

        Public Sub New(owner As ComboBox)
            Me.owner = owner
        End Sub

        Public ReadOnly Property Items As ComboBox.ObjectCollection
            Get
                Return owner.Items
            End Get
        End Property
    End Class

    Public Class RadioGroupItemCollection
        Inherits ObjectModel.Collection(Of RadioGroupItem)
        Private ReadOnly owner As RadioGroup

        Public Sub New(owner As RadioGroup)
            Me.owner = owner
        End Sub

        ''' <summary>
        ''' Only AddRange shows the items. An item added with Add stays hidden until AddRange runs,
        ''' while DevExpress shows every item in the collection.
        ''' </summary>
        Public Sub AddRange(groupItems As RadioGroupItem())
            For Each groupItem In groupItems
                Add(groupItem)
            Next
            owner.ShowItems()
        End Sub
    End Class

    Public Class RepositoryItemRadioGroup
        Inherits RepositoryItem

        Public ReadOnly Property Items As RadioGroupItemCollection
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property BorderStyle As BorderStyles
        Public Property GlyphAlignment As HorzAlignment

        Public Sub New(owner As RadioGroup)
            Items = New RadioGroupItemCollection(owner)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors

    Public Class XtraForm
        Inherits Form
    End Class

    Public NotInheritable Class XtraMessageBox
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon)
        End Function
    End Class

    Public Enum LabelAutoSizeMode
        [Default]
        None
        Horizontal
        Vertical
    End Enum

    Public Enum SplitPanelVisibility
        Both
        Panel1
        Panel2
    End Enum

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        ''' <summary>
        ''' This value is only stored, and the panel's Windows Forms border does not change.
        ''' DevExpress draws the border this value names.
        ''' </summary>
        Public Shadows Property BorderStyle As BorderStyles

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class GroupControl
        Inherits GroupBox
        Implements ISupportInitialize

        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearanceCaption As New AppearanceObject

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LabelControl
        Inherits Label

        ''' <summary>
        ''' This value is only stored, and the label sizes as a Windows Forms Label does. DevExpress
        ''' grows the label horizontally or vertically by this mode.
        ''' </summary>
        Public Property AutoSizeMode As LabelAutoSizeMode
    End Class

    Public Class SimpleButton
        Inherits Button

        Public ReadOnly Property Appearance As New AppearanceObject
    End Class

    ''' <summary>A text box; a Numeric mask lets only digits in.</summary>
    Public Class TextEdit
        Inherits TextBox

        Public ReadOnly Property Properties As RepositoryItemTextEdit

        Public Sub New()
            Properties = New RepositoryItemTextEdit(Me)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            ' Only MaskType is read, and EditMask is ignored. A RegEx mask lets any key in. A
            ' Numeric mask takes only digits and control keys, so a minus sign or decimal
            ' separator that a DevExpress numeric mask can allow is refused.
            If Properties.Mask.MaskType = Mask.MaskType.Numeric AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub
    End Class

    Public Class ComboBoxEdit
        Inherits ComboBox

        Public ReadOnly Property Properties As RepositoryItemComboBox

        Public Sub New()
            Properties = New RepositoryItemComboBox(Me)
        End Sub
    End Class

    ''' <summary>Shows its items as radio buttons, one under another.</summary>
    Public Class RadioGroup
        Inherits Panel

        Public ReadOnly Property Properties As RepositoryItemRadioGroup
        Public Event SelectedIndexChanged As EventHandler
        Private ReadOnly buttons As New List(Of RadioButton)

        Public Sub New()
            Properties = New RepositoryItemRadioGroup(Me)
        End Sub

        Friend Sub ShowItems()
            For Each button In buttons
                Controls.Remove(button)
            Next
            buttons.Clear()
            Dim rowHeight As Integer = Math.Max(20, Height \ Math.Max(1, Properties.Items.Count))
            For Each groupItem In Properties.Items
                Dim button As New RadioButton With {.Text = groupItem.Description, .Location = New Point(0, buttons.Count * rowHeight), .Size = New Size(Width, rowHeight)}
                AddHandler button.CheckedChanged, AddressOf ButtonCheckedChanged
                buttons.Add(button)
                Controls.Add(button)
            Next
        End Sub

        Private Sub ButtonCheckedChanged(sender As Object, e As EventArgs)
            If DirectCast(sender, RadioButton).Checked Then RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
        End Sub

        Public Property SelectedIndex As Integer
            Get
                Return buttons.FindIndex(Function(button) button.Checked)
            End Get
            Set(value As Integer)
                For index As Integer = 0 To buttons.Count - 1
                    buttons(index).Checked = (index = value)
                Next
            End Set
        End Property
    End Class

    ''' <summary>A split container whose Horizontal is True when the panels stand side by side.</summary>
    Public Class SplitContainerControl
        Inherits SplitContainer
        Implements ISupportInitialize

        Public Property Horizontal As Boolean
            Get
                Return Orientation = Orientation.Vertical
            End Get
            Set(value As Boolean)
                Orientation = If(value, Orientation.Vertical, Orientation.Horizontal)
            End Set
        End Property

        Public Property SplitterPosition As Integer
            Get
                Return SplitterDistance
            End Get
            Set(value As Integer)
                SplitterDistance = value
            End Set
        End Property

        Public Property PanelVisibility As SplitPanelVisibility
            Get
                If Panel1Collapsed Then Return SplitPanelVisibility.Panel2
                If Panel2Collapsed Then Return SplitPanelVisibility.Panel1
                Return SplitPanelVisibility.Both
            End Get
            Set(value As SplitPanelVisibility)
                Panel1Collapsed = (value = SplitPanelVisibility.Panel2)
                Panel2Collapsed = (value = SplitPanelVisibility.Panel1)
            End Set
        End Property

        Private Sub InitBegin() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub InitEnd() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
