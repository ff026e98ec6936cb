' Stand-in for DevExpress.Utils.ImageCollection, over a WinForms ImageList.
Imports System.ComponentModel

Namespace DevExpress.Utils

    ''' <summary>
    ''' Serialized image list from a designer resource. The program's resources carry no artwork,
    ''' only how many pictures the list holds (written as that number); each is blank.
    ''' </summary>
    <TypeConverter(GetType(ImageCollectionStreamerConverter))>
    Public Class ImageCollectionStreamer
        Public ReadOnly Count As Integer
        Public Sub New(count As Integer)
            Me.Count = count
        End Sub
    End Class

    ''' <summary>Reads an ImageCollectionStreamer from its resource text, the number of pictures.</summary>
    Public Class ImageCollectionStreamerConverter
        Inherits TypeConverter
        Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As Type) As Boolean
            Return sourceType Is GetType(String) OrElse MyBase.CanConvertFrom(context, sourceType)
        End Function
        Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object) As Object
            If TypeOf value Is String Then Return New ImageCollectionStreamer(Integer.Parse(CStr(value), Globalization.CultureInfo.InvariantCulture))
            Return MyBase.ConvertFrom(context, culture, value)
        End Function
    End Class

    Public Class ImageCollection
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly mList As New ImageList With {.ColorDepth = ColorDepth.Depth32Bit}

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property Images As ImageList.ImageCollection
            Get
                Return mList.Images
            End Get
        End Property

        ''' <summary>The WinForms image list behind the collection.</summary>
        Friend ReadOnly Property ImageList As ImageList
            Get
                Return mList
            End Get
        End Property

        Private mStream As ImageCollectionStreamer

        ''' <summary>Setting it fills the collection with the streamer's pictures.</summary>
        Public Property ImageStream As ImageCollectionStreamer
            Get
                Return mStream
            End Get
            Set(value As ImageCollectionStreamer)
                mStream = value
                If value Is Nothing Then Return
                mList.Images.Clear()
                For i = 1 To value.Count
                    mList.Images.Add(New Bitmap(mList.ImageSize.Width, mList.ImageSize.Height))
                Next
            End Set
        End Property

        Public Property ImageSize As Size
            Get
                Return mList.ImageSize
            End Get
            Set(value As Size)
                mList.ImageSize = value
            End Set
        End Property

        ''' <summary>Puts the image under the name at the index (or at the end when the index is past it).</summary>
        Public Sub InsertImage(image As Image, name As String, resourceType As Type, index As Integer)
            If image Is Nothing Then Return
            Dim keep As New List(Of KeyValuePair(Of String, Image))
            For i = 0 To mList.Images.Count - 1
                keep.Add(New KeyValuePair(Of String, Image)(mList.Images.Keys(i), mList.Images(i)))
            Next
            If index < 0 OrElse index > keep.Count Then index = keep.Count
            keep.Insert(index, New KeyValuePair(Of String, Image)(name, image))
            mList.Images.Clear()
            For Each kv In keep
                mList.Images.Add(kv.Value)
                mList.Images.SetKeyName(mList.Images.Count - 1, If(kv.Key, ""))
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then mList.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
