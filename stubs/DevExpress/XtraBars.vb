' Stand-in for DevExpress.XtraBars (a commercial library not served here): a ribbon shown as tabs of buttons.
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraBars

    Public Class ItemClickEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

    Public Class BarItem
        Inherits Component

        Public Property Caption As String
        Public Property Id As Integer
        Public Property Name As String
        Public Property LargeImageIndex As Integer = -1
        Public Property LargeWidth As Integer
        Public Property RibbonStyle As RibbonItemStyles
        Public Event ItemClick As ItemClickEventHandler

        ''' <summary>A button that shows the item in a page group and raises ItemClick.</summary>
        Friend Function CreateLink() As Button
            ' The button shows only the caption. LargeImageIndex and RibbonStyle are not used,
            ' while a DevExpress ribbon draws the item's large image in the chosen style.
            Dim link As New Button With {.Text = Caption, .Size = New Size(Math.Max(LargeWidth, 76), 56)}
            AddHandler link.Click, Sub() RaiseEvent ItemClick(Me, New ItemClickEventArgs)
            Return link
        End Function
    End Class

    Public Class BarButtonItem
        Inherits BarItem
    End Class

    Public Class BarEditItem
        Inherits BarItem

        Public Property Edit As RepositoryItem
    End Class
End Namespace

Namespace DevExpress.XtraBars.Ribbon

    Public Enum RibbonItemStyles
        [Default]
        Large
        SmallWithText
    End Enum

    Public Class RibbonForm
        Inherits XtraEditors.XtraForm

        Public Property Ribbon As RibbonControl
    End Class

    ''' <summary>Shows its pages as tabs and raises SelectedPageChanged when another page is shown.</summary>
    Public Class RibbonControl
        Inherits TabControl
        Implements ISupportInitialize

        Private shownPage As RibbonPage
        Public Event SelectedPageChanged As EventHandler
        Public ReadOnly Property Items As New List(Of BarItem)
        Public ReadOnly Property RepositoryItems As New List(Of RepositoryItem)
        Public Property ApplicationIcon As Bitmap
        Public Property LargeImages As Object
        Public Property MaxItemId As Integer

        Public Sub New()
            Dock = DockStyle.Top
        End Sub

        Public ReadOnly Property Pages As TabPageCollection
            Get
                Return TabPages
            End Get
        End Property

        Public Property SelectedPage As RibbonPage
            Get
                Return TryCast(SelectedTab, RibbonPage)
            End Get
            Set(value As RibbonPage)
                SelectedTab = value
                ShowSelectedPage()
            End Set
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            ShowSelectedPage()
        End Sub

        Private Sub ShowSelectedPage()
            If SelectedPage Is shownPage Then Return
            shownPage = SelectedPage
            RaiseEvent SelectedPageChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RibbonPage
        Inherits TabPage

        Private ReadOnly groupPanel As New FlowLayoutPanel With {.Dock = DockStyle.Fill}

        Public Sub New()
            Controls.Add(groupPanel)
        End Sub

        Public ReadOnly Property Groups As ControlCollection
            Get
                Return groupPanel.Controls
            End Get
        End Property
    End Class

    Public Class RibbonPageGroupItemLinkCollection
        Private ReadOnly owner As RibbonPageGroup

        Public Sub New(owner As RibbonPageGroup)
            Me.owner = owner
        End Sub

        Public Sub Add(item As BarItem)
            Add(item, False)
        End Sub

        Public Sub Add(item As BarItem, beginGroup As Boolean)
            Dim link As Button = item.CreateLink()
            Dim left As Integer = 6
            For Each shown As Control In owner.Controls
                left = Math.Max(left, shown.Right + If(beginGroup, 8, 2))
            Next
            link.Location = New Point(left, 18)
            owner.Controls.Add(link)
            owner.Width = link.Right + 6
        End Sub
    End Class

    ''' <summary>A group box that shows each item link as a button.</summary>
    Public Class RibbonPageGroup
        Inherits GroupBox

        Public ReadOnly Property ItemLinks As RibbonPageGroupItemLinkCollection
        ''' <summary>
        ''' This value is only stored, and no caption button is drawn. DevExpress draws one in the
        ''' group caption while this is True.
        ''' </summary>
        Public Property ShowCaptionButton As Boolean = True

        Public Sub New()
            ItemLinks = New RibbonPageGroupItemLinkCollection(Me)
            Size = New Size(12, 82)
        End Sub
    End Class
End Namespace
