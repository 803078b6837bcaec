''' <summary>
''' Holds serializable course data: CourseParts keeps seven part counters, BlockImage keeps one grid
''' cell's image type and angle, and CourseIcon holds a two-dimensional BlockImage grid and takes
''' its size from it. Both serializable classes store only integers and read them back by name. On
''' load, a BlockImage rebuilds its picture from the shared glBlockImages table, so that table must
''' be filled before deserializing.
''' </summary>
<System.Serializable()> _
Public Class CourseParts
    Implements System.Runtime.Serialization.ISerializable

    Public Ana0Count As Integer = 0
    Public Ana1Count As Integer = 0
    Public Ana1B1Count As Integer = 0
    Public Ana1B2Count As Integer = 0
    Public Ana2Count As Integer = 0
    Public ConerCount As Integer = 0
    Public ConerBCount As Integer = 0

    ''' <summary>
    ''' Ana0Count, Ana1Count, Ana2Count and ConerCount must be present, since a missing name makes
    ''' GetValue throw out of this constructor; the three wrapped counters are optional.
    ''' </summary>
    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        Ana0Count = info.GetValue("Ana0Count", GetType(System.Int32))
        Ana1Count = info.GetValue("Ana1Count", GetType(System.Int32))
        ' If the stream lacks this entry, GetValue throws and the counter falls back to 0, so
        ' streams written without it still load.
        Try
            Ana1B1Count = info.GetValue("Ana1B1Count", GetType(System.Int32))
        Catch ex As Exception
            Ana1B1Count = 0
        End Try
        Try
            Ana1B2Count = info.GetValue("Ana1B2Count", GetType(System.Int32))
        Catch ex As Exception
            Ana1B2Count = 0
        End Try
        Ana2Count = info.GetValue("Ana2Count", GetType(System.Int32))
        ConerCount = info.GetValue("ConerCount", GetType(System.Int32))
        Try
            ConerBCount = info.GetValue("ConerBCount", GetType(System.Int32))
        Catch ex As Exception
            ConerBCount = 0
        End Try
    End Sub

    ''' <summary>
    ''' Keys here must match the names the deserializing constructor reads.
    ''' </summary>
    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                             ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        info.AddValue("Ana0Count", Ana0Count, GetType(System.Int32))
        info.AddValue("Ana1Count", Ana1Count, GetType(System.Int32))
        info.AddValue("Ana1B1Count", Ana1B1Count, GetType(System.Int32))
        info.AddValue("Ana1B2Count", Ana1B2Count, GetType(System.Int32))
        info.AddValue("Ana2Count", Ana2Count, GetType(System.Int32))
        info.AddValue("ConerCount", ConerCount, GetType(System.Int32))
        info.AddValue("ConerBCount", ConerBCount, GetType(System.Int32))
    End Sub

    Public Sub New()
    End Sub
End Class

<System.Serializable()> _
Public Class BlockImage
    Implements System.Runtime.Serialization.ISerializable

    Private _angle As Integer
    Private _Image As System.Drawing.Image
    ''' <summary>
    ''' A new BlockImage has no picture until ImageType is assigned.
    ''' </summary>
    Private _ImageType As Integer = LayoutControl.enumImageType.OFF
    Private _OnPaint As Boolean

    ''' <summary>
    ''' Not written by GetObjectData, so it reads False after deserialization.
    ''' </summary>
    Property OnPaint() As Boolean
        Get
            Return _OnPaint
        End Get
        Set(ByVal value As Boolean)
            _OnPaint = value
        End Set
    End Property


    ''' <summary>
    ''' Assigning also replaces the cached picture: OFF and -2 clear it, and any other value indexes
    ''' glBlockImages, which accepts only 0 through 50.
    ''' </summary>
    Property ImageType() As Integer
        Get
            Return _ImageType
        End Get
        Set(ByVal value As Integer)
            _ImageType = value
            If _ImageType = LayoutControl.enumImageType.OFF Then
                _Image = Nothing
            ElseIf _ImageType = -2 Then
                _Image = Nothing
            Else
                _Image = glBlockImages(_ImageType)
            End If
        End Set
    End Property

    Property Angle() As Integer
        Get
            Return _angle
        End Get
        Set(ByVal value As Integer)
            _angle = value
        End Set
    End Property
    ReadOnly Property Image() As System.Drawing.Image
        Get
            Return _Image
        End Get
    End Property

    Public Sub New()
    End Sub

    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        _ImageType = info.GetValue("_ImageType", GetType(System.Int32))
        _angle = info.GetValue("_angle", GetType(System.Int32))
        ' Going through the property makes the setter look the picture up again, because the image
        ' itself is never serialized.
        ImageType = _ImageType
    End Sub

    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                             ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        info.AddValue("_ImageType", _ImageType, GetType(System.Int32))
        info.AddValue("_angle", _angle, GetType(System.Int32))
    End Sub
End Class

Public Class CourseIcon
    Public Sub New()
    End Sub

    Private _blockSize As System.Drawing.Size
    Private _blockImage As BlockImage(,)

    ''' <summary>
    ''' Stays 0×0 until BlockImages is assigned.
    ''' </summary>
    ReadOnly Property Size() As System.Drawing.Size
        Get
            Return _blockSize
        End Get
    End Property

    ''' <summary>
    ''' Assigning a grid recomputes Size from its dimensions. A grid declared BlockImage(3, 1) has
    ''' 4×2 cells, so Size becomes 4×2. The value must not be Nothing, because GetLength is called
    ''' on it.
    ''' </summary>
    Property BlockImages() As BlockImage(,)
        Get
            Return _blockImage
        End Get
        Set(ByVal value As BlockImage(,))
            _blockImage = value
            _blockSize.Width = _blockImage.GetLength(0)
            _blockSize.Height = _blockImage.GetLength(1)
        End Set
    End Property

End Class
