Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' The rules the jobs rest on: what GetPartCount counts, and what a .cur file keeps.
''' </summary>
Public Class RuleTests

    ''' <summary>
    ''' BinaryFormatter writes any object into course.cur in a new folder, so tests can load files
    ''' that the program itself would never write.
    ''' </summary>
    Private Shared Function WriteCur(ByVal data As Object) As String
        Dim name As String = Path.Combine(NewFolder(), "course.cur")
        Using s As Stream = File.Create(name)
            Call New BinaryFormatter().Serialize(s, data)
        End Using
        Return name
    End Function

    <Fact> Public Sub GetPartCountCountsEachTileAndTheDoubleCornerTwice()
        Dim types() As Integer = {0, 1, 2, 3, 4, 5, 6, 7, 8, -1, 10, 11}
        Dim data As New LayoutControl.CourseData
        ' Thirteen columns of 50 cm make 650 cm, one more than the twelve types, so the last
        ' column stays empty.
        data._courseSize = New Size(50 * (types.Length + 1), 50)
        ' An upper bound of types.Length gives indices 0 to 12 across and one row.
        ReDim data._blockMap(types.Length, 0)
        For i As Integer = 0 To types.Length - 1
            data._blockMap(i, 0) = New BlockImage With {.ImageType = types(i), .Angle = 90}
        Next
        data._coursePartsMax.Ana0Count = 12
        Using f As frmLauout = ShowMain()
            f.Panel3.CourseLoad(WriteCur(data))
            ' Each type is counted once, and the double corner is counted twice.
            Assert.Equal("1 1 1 2 2 1 1", Counts(f))
            Assert.Equal(New Size(650, 50), f.Panel3.CourseSize)
            Assert.Equal("8/90", Cells(f.Panel3)("8,0"))
            ' The maximum counts kept in the file survive the load.
            Assert.Equal(12, f.Panel3.GetPartMaxCount().Ana0Count)
        End Using
    End Sub

    ''' <summary>A type that a course file never holds; it counts how often a stream makes one.</summary>
    <Serializable> Public Class Stranger
        Implements ISerializable
        ''' <summary>
        ''' Shared, so the count holds across every test in the process.
        ''' </summary>
        Public Shared Made As Integer
        Public Sub New()
        End Sub
        ''' <summary>
        ''' BinaryFormatter calls this constructor when it rebuilds a Stranger, so Made rises only
        ''' if a stream really makes one.
        ''' </summary>
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            Made += 1
        End Sub
        Public Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements ISerializable.GetObjectData
        End Sub
    End Class

    <Fact> Public Sub LoadingAFileThatIsNoCourseFailsAndLeavesTheCourseAsItWas()
        Dim name As String = Path.Combine(NewFolder(), "broken.cur")
        File.WriteAllText(name, "no course")
        Using f As frmLauout = ShowMain()
            f.Button1.PerformClick()
            ClickCell(f.Panel3, 0, 0)
            Assert.ThrowsAny(Of SerializationException)(Sub() f.Panel3.CourseLoad(name))
            Assert.ThrowsAny(Of SerializationException)(Sub() f.Panel3.CourseLoad(WriteCur(New Stranger())))
            ' CourseLoad refused the Stranger stream without building the object, so the count
            ' stayed zero.
            Assert.Equal(0, Stranger.Made)
            ' A file that does not exist raises no exception and changes nothing.
            f.Panel3.CourseLoad(Path.Combine(NewFolder(), "missing.cur"))
            ' After the two failures and the missing file, the course still has its starting size
            ' and the part placed at (0,0).
            Assert.Equal(New Size(800, 450), f.Panel3.CourseSize)
            Assert.Equal("1/0", Cells(f.Panel3)("0,0"))
        End Using
    End Sub

    <Fact> Public Sub CoursePartsKeepsItsCountsAndReadsStreamsWithoutTheBonusCounts()
        Dim parts As New CourseParts With {.Ana0Count = 1, .Ana1Count = 2, .Ana1B1Count = 3, .Ana1B2Count = 4, .Ana2Count = 5, .ConerCount = 6, .ConerBCount = 7}
        Dim back As CourseParts
        Using s As New MemoryStream
            Call New BinaryFormatter().Serialize(s, parts)
            s.Position = 0
            ' A full round trip through BinaryFormatter brings back all seven counts.
            back = CType(New BinaryFormatter().Deserialize(s), CourseParts)
        End Using
        Assert.Equal({1, 2, 3, 4, 5, 6, 7}, {back.Ana0Count, back.Ana1Count, back.Ana1B1Count, back.Ana1B2Count, back.Ana2Count, back.ConerCount, back.ConerBCount})

        Dim info As New SerializationInfo(GetType(CourseParts), New FormatterConverter())
        For Each key As String In {"Ana0Count", "Ana1Count", "Ana2Count", "ConerCount"}
            info.AddValue(key, 9)
        Next
        ' A stream that holds only the four older keys still loads, and the three counts it lacks
        ' come out 0.
        Dim old As New CourseParts(info, New StreamingContext())
        Assert.Equal({9, 9, 0, 0, 9, 9, 0}, {old.Ana0Count, old.Ana1Count, old.Ana1B1Count, old.Ana1B2Count, old.Ana2Count, old.ConerCount, old.ConerBCount})

        Dim lacking As New SerializationInfo(GetType(CourseParts), New FormatterConverter())
        lacking.AddValue("Ana1Count", 9)
        ' Without the other required keys the constructor throws, so only the three bonus counts
        ' may be absent.
        Assert.ThrowsAny(Of SerializationException)(Function() New CourseParts(lacking, New StreamingContext()))
    End Sub

End Class
