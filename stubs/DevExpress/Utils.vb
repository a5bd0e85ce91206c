' Stand-in for DevExpress.Utils (a commercial library not served here): image collections and appearances.
Namespace DevExpress.Utils

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Class AppearanceOptions
        Public Property UseForeColor As Boolean
        Public Property UseBackColor As Boolean
        Public Property UseFont As Boolean
    End Class

    ''' <summary>
    ''' These values are only stored, and no control in these stubs paints with them. In DevExpress,
    ''' a control uses the color or font when the matching Options flag is set.
    ''' </summary>
    Public Class AppearanceObject
        Public Property ForeColor As Color
        Public Property BackColor As Color
        Public Property Font As Font
        Public ReadOnly Property Options As New AppearanceOptions
    End Class

    ''' <summary>The images of an ImageCollection as one horizontal strip, stored in a resource as PNG bytes.</summary>
    <TypeConverter(GetType(ImageCollectionStreamerConverter))>
    Public Class ImageCollectionStreamer
        Friend ReadOnly Strip As Bitmap

        Public Sub New(png As Byte())
            Strip = New Bitmap(New IO.MemoryStream(png))
        End Sub
    End Class

    Public Class ImageCollectionStreamerConverter
        Inherits TypeConverter

        Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As Type) As Boolean
            Return sourceType Is GetType(Byte()) OrElse MyBase.CanConvertFrom(context, sourceType)
        End Function

        Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object) As Object
            If TypeOf value Is Byte() Then Return New ImageCollectionStreamer(DirectCast(value, Byte()))
            Return MyBase.ConvertFrom(context, culture, value)
        End Function
    End Class

    Public Class ImageCollectionImages
        Inherits ObjectModel.Collection(Of Image)
        Private ReadOnly keyNames As New Dictionary(Of Integer, String)

        Public Sub SetKeyName(index As Integer, name As String)
            If index < 0 OrElse index >= Count Then Throw New ArgumentOutOfRangeException(NameOf(index))
            keyNames(index) = name
        End Sub
    End Class

    Public Class ImageCollection
        Inherits Component
        Implements ISupportInitialize

        Public Property ImageSize As New Size(16, 16)
        Public ReadOnly Property Images As New ImageCollectionImages

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>Cuts the strip into images of ImageSize, left to right.</summary>
        Public WriteOnly Property ImageStream As ImageCollectionStreamer
            Set(value As ImageCollectionStreamer)
                Images.Clear()
                If value Is Nothing Then Return
                For x As Integer = 0 To value.Strip.Width - ImageSize.Width Step ImageSize.Width
                    Images.Add(value.Strip.Clone(New Rectangle(x, 0, ImageSize.Width, ImageSize.Height), value.Strip.PixelFormat))
                Next
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
