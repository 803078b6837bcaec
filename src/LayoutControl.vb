Option Strict On

Public Class LayoutControl

    ''' <summary>
    ''' Zoom percentage. At 100 the course is drawn at its own pixel size. Each conversion from
    ''' mouse pixels to block cells divides by _screenZoom / 100 * _blockSize, so it must be
    ''' positive before any mouse handling runs.
    ''' </summary>
    Private _screenZoom As Integer

    ''' <summary>
    ''' Floating child control that shows the block pattern currently held for placing. Its
    ''' BlockImages array is what OnMouseDownSetPart stamps into the map and what a right click
    ''' rearranges when it rotates the pattern.
    ''' </summary>
    Private _moveIcon As DragIcon

    ''' <summary>
    ''' The whole editable model: block map, course pixel size and block size. CourseLoad replaces
    ''' it wholesale, and CourseSave and CourseSaveXml write it out.
    ''' </summary>
    Private _courseData As CourseData

    ''' <summary>
    ''' Builds an empty course model and a hidden pattern icon, and starts with no selection.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        _courseData = New CourseData
        '部品を持っている間だけ表示する
        _moveIcon = New DragIcon
        _moveIcon.Visible = False
        ' As a child control, the icon's Location is in this control's client coordinates. The
        ' forwarding handlers rely on that when they add the icon's Left and Top to its mouse
        ' positions.
        Me.Controls.Add(_moveIcon)
        ' Mouse activity over the icon is routed into this control's own handlers, so placing and
        ' dragging keep working while the pointer is over the held pattern.
        AddHandler _moveIcon.MouseDown, AddressOf MoveIcon_MouseDown
        AddHandler _moveIcon.MouseMove, AddressOf MoveIcon_MouseMove
        AddHandler _moveIcon.MouseLeave, AddressOf MoveIcon_MouseLeave

        ' X = -1 is the "no selection started" marker tested by OnMouseDown and OnMouseMove. The
        ' negative width and height also keep OnPaint from drawing a red frame.
        selectRect = New Rectangle(-1, -1, -1, -1)
    End Sub

#Region "Event"

    Public Delegate Sub OnChangeCoursePartsDelegate()

    ''' <summary>
    ''' Raised after the block map changes in content or dimensions: resize, load, placement, and
    ''' also rotation of the held pattern. Listeners can then refresh counts from GetPartCount.
    ''' </summary>
    Public Event OnChangeCourseParts As OnChangeCoursePartsDelegate

#End Region

#Region "Property"

    ''' <summary>
    ''' Switches between placing (SET_PART) and rubber-band selecting. It does not show or hide the
    ''' icon itself; OnMouseEnter does that the next time the pointer enters.
    ''' </summary>
    Public WriteOnly Property DrawMode() As enumMouseMode
        Set(ByVal Value As enumMouseMode)
            Me.mouseMode = Value
        End Set
    End Property

    Public Property ScreenZoom() As Integer
        Get
            Return _screenZoom
        End Get
        Set(ByVal Value As Integer)
            _screenZoom = Value
            ' The control is the course size scaled by the zoom plus a 10 px margin. For example,
            ' a 1000x600 course at 50 becomes 510x310.
            Me.Width = CInt(_courseData._courseSize.Width * (_screenZoom / 100) + 10)
            Me.Height = CInt(_courseData._courseSize.Height * (_screenZoom / 100) + 10)
            If _moveIcon Is Nothing = False Then
                ' Resizes the icon to a single block at the new zoom (block 50 at zoom 50 gives
                ' 25x25), whatever size the held pattern has.
                _moveIcon.Size = New Size(CInt(_courseData._blockSize * (_screenZoom / 100)), CInt(_courseData._blockSize * (_screenZoom / 100)))
            End If
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Changes the course pixel size and block size, then rebuilds the map with floor(size /
    ''' blockSize) cells per axis. With bCopy, existing blocks are kept where they still fit;
    ''' without it, those cells get fresh BlockImage objects. Only indices inside the old map's
    ''' range are visited, so when the map grows the new cells stay Nothing. OnPaint draws those as
    ''' empty cells every time.
    ''' </summary>
    Public Sub SetCourseSize(ByVal csize As Size, ByVal blockSize As Integer, ByVal bCopy As Boolean)

        Dim w As Integer
        Dim h As Integer



        Dim newBlockMap(,) As BlockImage

        ' The temporary array holds the same block references, not duplicates. It exists because
        ' the ReDim below, without Preserve, clears the map.
        ReDim newBlockMap(_courseData._blockMap.GetLength(0), _courseData._blockMap.GetLength(1))

        Dim iWidth As Integer = _courseData._blockMap.GetLength(0)
        Dim iHeight As Integer = _courseData._blockMap.GetLength(1)

        For x As Integer = 0 To iWidth - 1
            For y As Integer = 0 To iHeight - 1
                newBlockMap(x, y) = _courseData._blockMap(x, y)
            Next y
        Next x


        _courseData._courseSize.Width = csize.Width
        _courseData._courseSize.Height = csize.Height
        Me.Width = CInt(_courseData._courseSize.Width * (_screenZoom / 100) + 10)
        Me.Height = CInt(_courseData._courseSize.Height * (_screenZoom / 100) + 10)

        _courseData._blockSize = blockSize

        ' Int floors before one is subtracted to get a VB upper bound. Example: 1020 / 50 = 20.4,
        ' floored to 20, giving bound 19 and 20 cells; the leftover 20 px strip gets no cell.
        w = CInt(Int(_courseData._courseSize.Width / blockSize) - 1)
        h = CInt(Int(_courseData._courseSize.Height / blockSize) - 1)

        ReDim _courseData._blockMap(w, h)

        For x As Integer = 0 To iWidth - 1
            For y As Integer = 0 To iHeight - 1
                ' Cells outside the new bounds are dropped when the course shrinks.
                If x <= w And y <= h Then
                    If bCopy Then
                        _courseData._blockMap(x, y) = newBlockMap(x, y)
                    Else
                        _courseData._blockMap(x, y) = New BlockImage
                    End If
                    ' Flagged cells are redrawn into the cached bitmap by the next OnPaint.
                    If _courseData._blockMap(x, y) Is Nothing = False Then
                        _courseData._blockMap(x, y).OnPaint = True
                    End If
                End If
            Next y
        Next x

        ' The cached bitmap still has the old course size. Dropping it makes OnPaint create one at
        ' the new size.
        If Me.courseBmp Is Nothing = False Then
            Me.courseBmp.Dispose()
            Me.courseBmp = Nothing
        End If
        Me.Invalidate()
        ' Any held pattern placement mode ends, and the next click starts a selection.
        mouseMode = enumMouseMode.SELECT_PART

        RaiseEvent OnChangeCourseParts()
    End Sub

    ''' <summary>
    ''' Block edge length in course pixels. It changes only through SetCourseSize or by loading a
    ''' course.
    ''' </summary>
    Public ReadOnly Property CourseBlockSize() As Integer
        Get
            Return _courseData._blockSize
        End Get
    End Property

    Public Property CourseSize() As Size
        Get
            Return _courseData._courseSize
        End Get
        Set(ByVal Value As Size)
            _courseData._courseSize.Width = Value.Width
            _courseData._courseSize.Height = Value.Height
            Me.Width = CInt(_courseData._courseSize.Width * (_screenZoom / 100) + 10)
            Me.Height = CInt(_courseData._courseSize.Height * (_screenZoom / 100) + 10)

            ' Example: a 600x400 course with block 50 gives bounds 11 and 7, a 12 x 8 grid.
            Dim w As Integer = CInt(Int(_courseData._courseSize.Width / _courseData._blockSize) - 1)
            Dim h As Integer = CInt(Int(_courseData._courseSize.Height / _courseData._blockSize) - 1)

            Dim newBlockMap(,) As BlockImage

            ReDim newBlockMap(_courseData._blockMap.GetLength(0), _courseData._blockMap.GetLength(1))

            Dim iWidth As Integer = _courseData._blockMap.GetLength(0)
            Dim iHeight As Integer = _courseData._blockMap.GetLength(1)


            For x As Integer = 0 To iWidth - 1
                For y As Integer = 0 To iHeight - 1
                    newBlockMap(x, y) = _courseData._blockMap(x, y)
                Next y
            Next x

            ' Clears the map. The blocks that still fit are restored from the temporary copy in
            ' the next loop.
            ReDim _courseData._blockMap(w, h)

            For x As Integer = 0 To iWidth - 1
                For y As Integer = 0 To iHeight - 1
                    If x <= w And y <= h Then
                        _courseData._blockMap(x, y) = newBlockMap(x, y)
                        If _courseData._blockMap(x, y) Is Nothing = False Then
                            _courseData._blockMap(x, y).OnPaint = True
                        End If

                    End If
                Next y
            Next x

            If Me.courseBmp Is Nothing = False Then
                Me.courseBmp.Dispose()
                Me.courseBmp = Nothing
            End If

            Me.Invalidate()
            mouseMode = enumMouseMode.SELECT_PART

            RaiseEvent OnChangeCourseParts()

        End Set
    End Property


    ''' <summary>
    ''' Hands the icon a pattern and sizes it to the pattern's block count times the zoomed block
    ''' size. Example: a 2x3 pattern with block 50 at zoom 100 becomes 100x150 px, so Value.Size is
    ''' measured in blocks.
    ''' </summary>
    Public WriteOnly Property CourseIcon() As CourseIcon
        Set(ByVal Value As CourseIcon)
            _moveIcon.BlockImages = Value.BlockImages
            _moveIcon.Size = New Size(CInt(_courseData._blockSize * (_screenZoom / 100) * Value.Size.Width), CInt(_courseData._blockSize * (_screenZoom / 100) * Value.Size.Height))
        End Set
    End Property

    ''' <summary>
    ''' Exports the grid at 32 px per cell, with a 160 px strip underneath for a legend of part
    ''' images and counts. The format is the caller's choice and the file name is used exactly as
    ''' given.
    ''' </summary>
    Public Sub CourseSaveBmp(ByVal filename As String, ByVal imgFormat As System.Drawing.Imaging.ImageFormat)

        If _courseData._blockMap Is Nothing = False Then
            Dim iWidth As Integer = _courseData._blockMap.GetLength(0)
            Dim iHeight As Integer = _courseData._blockMap.GetLength(1)

            Dim outBmp As New Bitmap(iWidth * 32, iHeight * 32 + 160)
            Dim grp As Graphics = Graphics.FromImage(outBmp)
            Dim ii As Image

            ' The white fill gives empty cells and the legend strip their background.
            grp.FillRectangle(Brushes.White, 0, 0, outBmp.Width, outBmp.Height)
            Dim r As Double

            '比率を求める
            If iWidth > iHeight Then
                ' Both branches reduce to a cell size of 32 px. For example, 20 columns give an
                ' image width of 640, and 640 / (50 * 20) * 50 = 32. The else branch first
                ' subtracts the legend strip, so rows also come out at 32.
                r = outBmp.Width / (_courseData._blockSize * iWidth)
            Else
                r = (outBmp.Height - 160) / (_courseData._blockSize * iHeight)
            End If

            Dim size As Double = r * _courseData._blockSize

            For w As Integer = 0 To iWidth - 1
                For h As Integer = 0 To iHeight - 1
                    If _courseData._blockMap(w, h) Is Nothing = False Then
                        If _courseData._blockMap(w, h).Image Is Nothing = False Then

                            ' The rotation works on a clone, so the block's own image stays
                            ' unrotated.
                            ii = CType(_courseData._blockMap(w, h).Image.Clone, Image)
                            ' Only 90, 180 and 270 are rotated; any other angle is drawn as is.
                            If _courseData._blockMap(w, h).Angle = 90 Then
                                ii.RotateFlip(RotateFlipType.Rotate90FlipNone)
                            ElseIf _courseData._blockMap(w, h).Angle = 180 Then
                                ii.RotateFlip(RotateFlipType.Rotate180FlipNone)
                            ElseIf _courseData._blockMap(w, h).Angle = 270 Then
                                ii.RotateFlip(RotateFlipType.Rotate270FlipNone)
                            End If
                            grp.DrawImage(ii, CInt(w * size), CInt(h * size), CInt(size), CInt(size))
                            ii.Dispose()
                            ' Cells with an image get a white border and empty cells a black one,
                            ' so grid lines appear only around empty cells.
                            grp.DrawRectangle(Pens.White, CInt(w * size), CInt(h * size), CInt(size), CInt(size))
                        Else
                            grp.FillRectangle(Brushes.White, CInt(w * size), CInt(h * size), CInt(size), CInt(size))
                            grp.DrawRectangle(Pens.Black, CInt(w * size), CInt(h * size), CInt(size), CInt(size))
                        End If
                    Else
                        grp.FillRectangle(Brushes.White, CInt(w * size), CInt(h * size), CInt(size), CInt(size))
                        grp.DrawRectangle(Pens.Black, CInt(w * size), CInt(h * size), CInt(size), CInt(size))
                    End If
                Next h
            Next w

            'グローバルブロックの説明
            grp.DrawImage(glBlockImages(enumImageType.NormalAna0), 0, CInt(size * iHeight + size * 1), CInt(size), CInt(size))
            ' Legend icons go in column 0, from one cell below the grid down. With 12 rows at 32
            ' px, the first legend row sits at y = 416 and this one at 448.
            grp.DrawImage(glBlockImages(enumImageType.NormalAna1), 0, CInt(size * iHeight + size * 2), CInt(size), CInt(size))
            grp.DrawImage(glBlockImages(enumImageType.NormalAna2), 0, CInt(size * iHeight + size * 3), CInt(size), CInt(size))
            grp.DrawImage(glBlockImages(enumImageType.NormalConer), 0, CInt(size * iHeight + size * 4), CInt(size), CInt(size))

            ' Counts come from the current map. The text starts two cells to the right, on the
            ' same rows as its icon.
            Dim partCount As CourseParts = Me.GetPartCount()
            grp.DrawString("穴０     :" & partCount.Ana0Count & " 個", Me.Font, Brushes.Black, CInt(size * 2), CInt(size * iHeight + size * 1))
            grp.DrawString("穴１     :" & partCount.Ana1Count & " 個", Me.Font, Brushes.Black, CInt(size * 2), CInt(size * iHeight + size * 2))
            grp.DrawString("穴２     :" & partCount.Ana2Count & " 個", Me.Font, Brushes.Black, CInt(size * 2), CInt(size * iHeight + size * 3))
            grp.DrawString("コーナー :" & partCount.ConerCount & " 個", Me.Font, Brushes.Black, CInt(size * 2), CInt(size * iHeight + size * 4))

            'BONUSブロックの説明
            grp.DrawImage(glBlockImages(enumImageType.BonusConerB), CInt(size * 5), CInt(size * iHeight + size * 1), CInt(size), CInt(size))
            ' Bonus legend icons sit five cells from the left, and their text at seven cells.
            grp.DrawImage(glBlockImages(enumImageType.BonusAna1B1), CInt(size * 5), CInt(size * iHeight + size * 2), CInt(size), CInt(size))
            grp.DrawImage(glBlockImages(enumImageType.BonusAna1B2), CInt(size * 5), CInt(size * iHeight + size * 3), CInt(size), CInt(size))
            grp.DrawString("コーナーB:" & partCount.ConerBCount & " 個", Me.Font, Brushes.Black, CInt(size * 7), CInt(size * iHeight + size * 1))
            grp.DrawString("穴１B1   :" & partCount.Ana1B1Count & " 個", Me.Font, Brushes.Black, CInt(size * 7), CInt(size * iHeight + size * 2))
            grp.DrawString("穴１B2   :" & partCount.Ana1B2Count & " 個", Me.Font, Brushes.Black, CInt(size * 7), CInt(size * iHeight + size * 3))

            ' The Graphics is disposed before saving, so all drawing is in the bitmap when it is
            ' written.
            grp.Dispose()
            outBmp.Save(filename, imgFormat)
            outBmp.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Same grid rendering as CourseSaveBmp, again 32 px per cell, but with no legend strip.
    ''' CourseSave uses it for its preview image.
    ''' </summary>
    Public Sub CourseSaveBmp2(ByVal filename As String, ByVal imgFormat As System.Drawing.Imaging.ImageFormat)

        If _courseData._blockMap Is Nothing = False Then
            Dim iWidth As Integer = _courseData._blockMap.GetLength(0)
            Dim iHeight As Integer = _courseData._blockMap.GetLength(1)

            Dim outBmp As New Bitmap(iWidth * 32, iHeight * 32)
            Dim grp As Graphics = Graphics.FromImage(outBmp)
            Dim ii As Image

            grp.FillRectangle(Brushes.White, 0, 0, outBmp.Width, outBmp.Height)
            Dim r As Double

            '比率を求める
            If iWidth > iHeight Then
                r = outBmp.Width / (_courseData._blockSize * iWidth)
            Else
                r = outBmp.Height / (_courseData._blockSize * iHeight)
            End If


            Dim size As Double = r * _courseData._blockSize

            For w As Integer = 0 To iWidth - 1
                For h As Integer = 0 To iHeight - 1

                    If _courseData._blockMap(w, h) Is Nothing = False Then
                        If _courseData._blockMap(w, h).Image Is Nothing = False Then
                            ii = CType(_courseData._blockMap(w, h).Image.Clone, Image)
                            If _courseData._blockMap(w, h).Angle = 90 Then
                                ii.RotateFlip(RotateFlipType.Rotate90FlipNone)
                            ElseIf _courseData._blockMap(w, h).Angle = 180 Then
                                ii.RotateFlip(RotateFlipType.Rotate180FlipNone)
                            ElseIf _courseData._blockMap(w, h).Angle = 270 Then
                                ii.RotateFlip(RotateFlipType.Rotate270FlipNone)
                            End If
                            grp.DrawImage(ii, CInt(w * size), CInt(h * size), CInt(size), CInt(size))
                            ii.Dispose()
                            grp.DrawRectangle(Pens.White, CInt(w * size), CInt(h * size), CInt(size), CInt(size))
                        Else
                            grp.FillRectangle(Brushes.White, CInt(w * size), CInt(h * size), CInt(size), CInt(size))
                            grp.DrawRectangle(Pens.Black, CInt(w * size), CInt(h * size), CInt(size), CInt(size))
                        End If
                    Else
                        grp.FillRectangle(Brushes.White, CInt(w * size), CInt(h * size), CInt(size), CInt(size))
                        grp.DrawRectangle(Pens.Black, CInt(w * size), CInt(h * size), CInt(size), CInt(size))
                    End If
                Next h
            Next w

            grp.Dispose()
            outBmp.Save(filename, imgFormat)
            outBmp.Dispose()
        End If

    End Sub

    Public Sub CourseSaveXml(ByVal filename As String)
        ' Writes the model as readable XML through CourseData.save. This file cannot read that
        ' format back.
        _courseData.save(filename)
    End Sub
#End Region

#Region "File"

    ''' <summary>
    ''' Writes the model with BinaryFormatter to a new or truncated file. If imgfilename is not
    ''' Nothing, it also writes a PNG preview, appending ".png" to that name.
    ''' </summary>
    Public Sub CourseSave(ByVal filename As String, ByVal imgfilename As String)
        Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        'ファイルを開く
        Dim stream As System.IO.Stream = System.IO.File.Open(filename, System.IO.FileMode.Create, System.IO.FileAccess.ReadWrite)
        'BinaryFormatterを作成
        formatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        'オブジェクトをシリアル化し、ファイルに書き込む
        formatter.Serialize(stream, _courseData)
        'ファイルを閉じる
        stream.Close()

        If imgfilename Is Nothing = False Then
            CourseSaveBmp2(imgfilename & ".png", System.Drawing.Imaging.ImageFormat.Png)
        End If

    End Sub

    ''' <summary>
    ''' Loads a binary course file and makes it current. If the file does not exist, nothing changes
    ''' except that OnChangeCourseParts is still raised. If deserializing throws, the Finally closes
    ''' the stream and the exception propagates before the event is raised.
    ''' </summary>
    Public Sub CourseLoad(ByVal filename As String)
        Dim stream As System.IO.Stream = Nothing
        Try
            If System.IO.File.Exists(filename) = True Then
                Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
                'コースファイルに入る型のほかは読み込まない
                formatter.Binder = New CourseBinder()

                'ファイルを開く
                stream = System.IO.File.Open(filename, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                'シリアル化されたオブジェクトをデシリアル化する
                Dim data As CourseData = CType(formatter.Deserialize(stream), CourseData)
                ' This goes through the property while _courseData is still the old model. The old
                ' map is resized and then discarded; what carries over is the control's width and
                ' height for the loaded course size at the current zoom.
                Me.CourseSize = data._courseSize
                _courseData = data
                ' Flags every loaded block so the freshly created bitmap gets all of them drawn.
                ' Nothing cells need no flag.
                Dim iWidth As Integer = _courseData._blockMap.GetLength(0)
                Dim iHeight As Integer = _courseData._blockMap.GetLength(1)
                For w As Integer = 0 To iWidth - 1
                    For h As Integer = 0 To iHeight - 1
                        If _courseData._blockMap(w, h) Is Nothing = False Then
                            _courseData._blockMap(w, h).OnPaint = True
                        End If
                    Next
                Next
                ' The cached bitmap belongs to the old course, so it is dropped here.
                If Me.courseBmp Is Nothing = False Then
                    Me.courseBmp.Dispose()
                    Me.courseBmp = Nothing
                End If
                Me.Invalidate()
            End If
        Finally
            ' Runs on success and on failure, so the file is never left open.
            If stream Is Nothing = False Then
                stream.Close()
                stream = Nothing
            End If
        End Try
        RaiseEvent OnChangeCourseParts()
    End Sub

#End Region

#Region "画面描画"

    ''' <summary>
    ''' Selection rectangle in zoomed control pixels, snapped to block boundaries by the mouse
    ''' handlers. X = -1 means no selection.
    ''' </summary>
    Private selectRect As Rectangle
    ''' <summary>
    ''' Prints the grid scaled so that its longer side fits the page's margin bounds, with the same
    ''' legend below it. Example: a 650 px margin width and 20 cells of 50 give r = 650 / 1000 =
    ''' 0.65, so each cell is 32.5 px.
    ''' </summary>
    Public Sub PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)

        Dim g As Graphics = e.Graphics

        If _courseData._blockMap Is Nothing = False Then
            Dim iWidth As Integer = _courseData._blockMap.GetLength(0)
            Dim iHeight As Integer = _courseData._blockMap.GetLength(1)
            Dim r As Double
            '比率を求める
            If iWidth > iHeight Then
                r = e.MarginBounds.Width / (_courseData._blockSize * iWidth)
            Else
                r = e.MarginBounds.Height / (_courseData._blockSize * iHeight)
            End If
            Dim size As Double = r * _courseData._blockSize

            Dim ii As Image
            For w As Integer = 0 To iWidth - 1
                For h As Integer = 0 To iHeight - 1
                    If _courseData._blockMap(w, h) Is Nothing = False Then
                        If _courseData._blockMap(w, h).Image Is Nothing = False Then

                            ' Cloning keeps the rotation from changing the block's own image.
                            ii = CType(_courseData._blockMap(w, h).Image.Clone, Image)
                            If _courseData._blockMap(w, h).Angle = 90 Then
                                ii.RotateFlip(RotateFlipType.Rotate90FlipNone)
                            ElseIf _courseData._blockMap(w, h).Angle = 180 Then
                                ii.RotateFlip(RotateFlipType.Rotate180FlipNone)
                            ElseIf _courseData._blockMap(w, h).Angle = 270 Then
                                ii.RotateFlip(RotateFlipType.Rotate270FlipNone)
                            End If
                            g.DrawImage(ii, CInt(w * size), CInt(h * size), CInt(size), CInt(size))
                            g.DrawRectangle(Pens.White, CInt(w * size), CInt(h * size), CInt(size), CInt(size))
                        Else
                            g.FillRectangle(Brushes.White, CInt(w * size), CInt(h * size), CInt(size), CInt(size))
                            g.DrawRectangle(Pens.Black, CInt(w * size), CInt(h * size), CInt(size), CInt(size))
                        End If
                    Else
                        g.FillRectangle(Brushes.White, CInt(w * size), CInt(h * size), CInt(size), CInt(size))
                        g.DrawRectangle(Pens.Black, CInt(w * size), CInt(h * size), CInt(size), CInt(size))
                    End If
                Next h
            Next w

            'グローバルブロックの説明
            g.DrawImage(glBlockImages(enumImageType.NormalAna0), 0, CInt(size * iHeight + size * 1), CInt(size), CInt(size))
            g.DrawImage(glBlockImages(enumImageType.NormalAna1), 0, CInt(size * iHeight + size * 2), CInt(size), CInt(size))
            g.DrawImage(glBlockImages(enumImageType.NormalAna2), 0, CInt(size * iHeight + size * 3), CInt(size), CInt(size))
            g.DrawImage(glBlockImages(enumImageType.NormalConer), 0, CInt(size * iHeight + size * 4), CInt(size), CInt(size))

            ' Counts are recomputed at print time from the current map.
            Dim partCount As CourseParts = Me.GetPartCount()
            g.DrawString("穴０     :" & partCount.Ana0Count & " 個", Me.Font, Brushes.Black, CInt(size * 2), CInt(size * iHeight + size * 1))
            g.DrawString("穴１     :" & partCount.Ana1Count & " 個", Me.Font, Brushes.Black, CInt(size * 2), CInt(size * iHeight + size * 2))
            g.DrawString("穴２     :" & partCount.Ana2Count & " 個", Me.Font, Brushes.Black, CInt(size * 2), CInt(size * iHeight + size * 3))
            g.DrawString("コーナー :" & partCount.ConerCount & " 個", Me.Font, Brushes.Black, CInt(size * 2), CInt(size * iHeight + size * 4))

            'BONUSブロックの説明
            g.DrawImage(glBlockImages(enumImageType.BonusConerB), CInt(size * 5), CInt(size * iHeight + size * 1), CInt(size), CInt(size))
            g.DrawImage(glBlockImages(enumImageType.BonusAna1B1), CInt(size * 5), CInt(size * iHeight + size * 2), CInt(size), CInt(size))
            g.DrawImage(glBlockImages(enumImageType.BonusAna1B2), CInt(size * 5), CInt(size * iHeight + size * 3), CInt(size), CInt(size))
            g.DrawString("コーナーB:" & partCount.ConerBCount & " 個", Me.Font, Brushes.Black, CInt(size * 7), CInt(size * iHeight + size * 1))
            g.DrawString("穴１B1   :" & partCount.Ana1B1Count & " 個", Me.Font, Brushes.Black, CInt(size * 7), CInt(size * iHeight + size * 2))
            g.DrawString("穴１B2   :" & partCount.Ana1B2Count & " 個", Me.Font, Brushes.Black, CInt(size * 7), CInt(size * iHeight + size * 3))
        End If

    End Sub

    ''' <summary>
    ''' Painting has two stages. First, the cached bitmap at course scale (one block = _blockSize
    ''' px) is updated, redrawing only flagged cells and Nothing cells. Then the part covering the
    ''' clip rectangle is stretched onto the screen at the zoom.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics

        Dim grpBmp As Graphics
        If Me.courseBmp Is Nothing Then
            ' Created lazily at the course pixel size. Resizing and loading set it to Nothing so
            ' it is rebuilt here.
            Me.courseBmp = New Bitmap(_courseData._courseSize.Width, _courseData._courseSize.Height)
        End If
        grpBmp = Graphics.FromImage(Me.courseBmp)

        Dim size As Double
        size = _courseData._blockSize

        If _courseData._blockMap Is Nothing = False Then

            Dim iWidth As Integer = _courseData._blockMap.GetLength(0)
            Dim iHeight As Integer = _courseData._blockMap.GetLength(1)

            Dim ii As Image

            For x As Integer = 0 To iWidth - 1
                For y As Integer = 0 To iHeight - 1
                    If _courseData._blockMap(x, y) Is Nothing = False Then
                        ' The flag is cleared as the cell is drawn, so each change is drawn once.
                        ' Unflagged cells keep the pixels from earlier paints.
                        If _courseData._blockMap(x, y).OnPaint = True Then
                            _courseData._blockMap(x, y).OnPaint = False
                            If _courseData._blockMap(x, y).Image Is Nothing = False Then
                                ii = CType(_courseData._blockMap(x, y).Image.Clone, Image)
                                If _courseData._blockMap(x, y).Angle = 90 Then
                                    ii.RotateFlip(RotateFlipType.Rotate90FlipNone)
                                ElseIf _courseData._blockMap(x, y).Angle = 180 Then
                                    ii.RotateFlip(RotateFlipType.Rotate180FlipNone)
                                ElseIf _courseData._blockMap(x, y).Angle = 270 Then
                                    ii.RotateFlip(RotateFlipType.Rotate270FlipNone)
                                End If

                                grpBmp.DrawImage(ii, CInt(x * size), CInt(y * size), CInt(size), CInt(size))
                                ii.Dispose()
                                ' On screen, image cells also get a black border, unlike in the
                                ' exports.
                                grpBmp.DrawRectangle(Pens.Black, CInt(x * size), CInt(y * size), CInt(size), CInt(size))
                            Else
                                grpBmp.FillRectangle(Brushes.White, CInt(x * size), CInt(y * size), CInt(size), CInt(size))
                                grpBmp.DrawRectangle(Pens.Black, CInt(x * size), CInt(y * size), CInt(size), CInt(size))
                            End If
                        End If
                    Else
                        ' Nothing cells carry no flag, so they are redrawn on every paint.
                        grpBmp.FillRectangle(Brushes.White, CInt(x * size), CInt(y * size), CInt(size), CInt(size))
                        grpBmp.DrawRectangle(Pens.Black, CInt(x * size), CInt(y * size), CInt(size), CInt(size))
                    End If
                Next y
            Next x

        End If
        grpBmp.Dispose()

        Dim ratio As Double = _screenZoom / 100

        ' Maps the clip rectangle from screen pixels to bitmap pixels by dividing by the zoom
        ' ratio. At zoom 50, a clip of (100, 40, 200, 100) reads the source (200, 80, 400, 200),
        ' which DrawImage shrinks into the clip.
        Dim fRect As Rectangle = New Rectangle(CInt(e.ClipRectangle.X / ratio), CInt(e.ClipRectangle.Y / ratio), CInt(e.ClipRectangle.Width / ratio), CInt(e.ClipRectangle.Height / ratio))
        g.DrawImage(courseBmp, e.ClipRectangle, fRect, GraphicsUnit.Pixel)

        '選択範囲を描画する
        If selectRect.X >= 0 And selectRect.Y >= 0 And selectRect.Width > 0 And selectRect.Height > 0 Then
            ' Two nested red frames give a 2 px outline. The -1 and -3 keep both frames inside the
            ' rectangle's width and height.
            g.DrawRectangle(Pens.Red, selectRect.X, selectRect.Y, selectRect.Width - 1, selectRect.Height - 1)
            g.DrawRectangle(Pens.Red, selectRect.X + 1, selectRect.Y + 1, selectRect.Width - 3, selectRect.Height - 3)
        End If

    End Sub
#End Region

#Region "マウス系"

    ''' <summary>
    ''' SET_PART means a pattern is held in the icon. Any other value, including the default 0
    ''' before DrawMode is set, takes the selection path in OnMouseDown and OnMouseMove.
    ''' </summary>
    Dim mouseMode As enumMouseMode
    ''' <summary>
    ''' Cache of the whole course at course scale. Nothing means OnPaint must create it again.
    ''' </summary>
    Private courseBmp As Bitmap
    ''' <summary>
    ''' Last pointer position handled in placement mode. It is used to skip repositioning the icon
    ''' when the pointer has not really moved.
    ''' </summary>
    Private mouseMovePoint As Point

    ''' <summary>
    ''' The icon is shown only while a pattern is held.
    ''' </summary>
    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
        If mouseMode = enumMouseMode.SET_PART Then
            _moveIcon.Show()
        Else
            _moveIcon.Hide()
        End If
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        '持っている部品の上に入っただけなら隠さない
        If Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) = False Then
            _moveIcon.Hide()
        End If
    End Sub

    '持っている部品の上のマウスは、このコントロールの座標に直して処理する
    Private Sub MoveIcon_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        '置いた部品が隠れた後のドラッグもこのコントロールが受け取る
        _moveIcon.Capture = False
        ' Converts icon coordinates to this control's coordinates. A click at (5, 5) on an icon at
        ' (100, 50) arrives as (105, 55).
        OnMouseDown(New MouseEventArgs(e.Button, e.Clicks, e.X + _moveIcon.Left, e.Y + _moveIcon.Top, e.Delta))
    End Sub

    Private Sub MoveIcon_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        OnMouseMove(New MouseEventArgs(e.Button, e.Clicks, e.X + _moveIcon.Left, e.Y + _moveIcon.Top, e.Delta))
    End Sub

    Private Sub MoveIcon_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ' OnMouseLeave then checks where the pointer really is before hiding anything.
        OnMouseLeave(e)
    End Sub

    ''' <summary>
    ''' In placement mode, this tracks the icon. In selection mode, once a start cell exists, the
    ''' rectangle's far corner follows the pointer with no button needed until the second click.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)

        If mouseMode = enumMouseMode.SET_PART Then
            OnMouseMoveSetPart(e)
        Else
            If selectRect.X >= 0 Then
                Dim blockSize As Double
                blockSize = _screenZoom / 100 * _courseData._blockSize
                ' Clamping to the last column and row keeps the rectangle inside the map.
                Dim iX As Integer = Math.Min(CInt(Int(e.X / blockSize)), _courseData._blockMap.GetLength(0) - 1)
                Dim iY As Integer = Math.Min(CInt(Int(e.Y / blockSize)), _courseData._blockMap.GetLength(1) - 1)

                ' Width reaches the right edge of the hovered cell. Example: block 25 px on screen
                ' with the start at cell 2 (X = 50); the pointer at x = 130 is in cell 5, so the
                ' width is 5 * 25 + 25 - 50 = 100, covering cells 2 to 5. A pointer left of or
                ' above the start gives a width or height of zero or less, which is treated as no
                ' rectangle.
                selectRect.Width = CInt(iX * blockSize + blockSize - selectRect.X)
                selectRect.Height = CInt(iY * blockSize + blockSize - selectRect.Y)

                Me.Invalidate()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Cell where the last press or stamp happened. While dragging, OnMouseMoveSetPart stamps again
    ''' only when the pointer enters a different cell.
    ''' </summary>
    Private mouseDownBlockPoint As Point

    ''' <summary>
    ''' Selection takes two clicks. The first left click fixes the top-left cell and moving sizes
    ''' the rectangle. A second left click copies the covered cells into the icon and switches to
    ''' placement. With no selection, a right click switches to placement; with one, a right click
    ''' cancels it.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim blockSize As Double
        Dim iX As Integer
        Dim iY As Integer

        If mouseMode = enumMouseMode.SET_PART Then

            blockSize = _screenZoom / 100 * _courseData._blockSize

            ' Records the pressed cell before stamping, so the drag that follows does not stamp
            ' the same cell twice.
            mouseDownBlockPoint.X = CInt(Int(e.X / blockSize))
            mouseDownBlockPoint.Y = CInt(Int(e.Y / blockSize))

            OnMouseDownSetPart(e)

        Else

            If selectRect.X = -1 Then
                If e.Button = MouseButtons.Right Then
                    ' Placement resumes with whatever pattern the icon already holds.
                    mouseMode = enumMouseMode.SET_PART
                End If

                If e.Button = MouseButtons.Left Then

                    blockSize = _screenZoom / 100 * _courseData._blockSize
                    iX = Math.Min(CInt(Int(e.X / blockSize)), _courseData._blockMap.GetLength(0) - 1)
                    iY = Math.Min(CInt(Int(e.Y / blockSize)), _courseData._blockMap.GetLength(1) - 1)

                    selectRect.X = CInt(iX * blockSize)
                    selectRect.Y = CInt(iY * blockSize)
                End If
            Else
                ' A second click on a rectangle of zero or negative size does nothing, and the
                ' start cell stays.
                If selectRect.Width > 0 And selectRect.Height > 0 Then
                    If e.Button = MouseButtons.Right Then
                        selectRect.X = -1
                        selectRect.Y = -1
                        selectRect.Width = -1
                        selectRect.Height = -1
                        Me.Invalidate()
                    End If
                    If e.Button = MouseButtons.Left Then
                        Dim scx1 As Integer
                        Dim scy1 As Integer
                        Dim scx2 As Integer
                        Dim scy2 As Integer

                        blockSize = _screenZoom / 100 * _courseData._blockSize

                        ' Right and Bottom are exclusive edges, so scx2 - scx1 is the column
                        ' count. Example: X = 50 and Width = 100 at 25 px per block give scx1 = 2
                        ' and scx2 = 6, which is 4 columns.
                        scx1 = CInt(Int(selectRect.Left / blockSize))
                        scy1 = CInt(Int(selectRect.Top / blockSize))

                        scx2 = CInt(Int(selectRect.Right / blockSize))
                        scy2 = CInt(Int(selectRect.Bottom / blockSize))

                        Dim newBlock(scx2 - scx1 - 1, scy2 - scy1 - 1) As BlockImage
                        For x As Integer = 0 To scx2 - scx1 - 1
                            For y As Integer = 0 To scy2 - scy1 - 1
                                ' Empty cells become OFF blocks, which clear the target cells when
                                ' stamped. Each copy is a new object holding only type and angle,
                                ' so rotating the held pattern never touches the map.
                                If _courseData._blockMap(scx1 + x, scy1 + y) Is Nothing = True Then
                                    newBlock(x, y) = New BlockImage
                                    newBlock(x, y).ImageType = enumImageType.OFF
                                    newBlock(x, y).Angle = 0
                                Else
                                    newBlock(x, y) = New BlockImage
                                    newBlock(x, y).ImageType = _courseData._blockMap(scx1 + x, scy1 + y).ImageType
                                    newBlock(x, y).Angle = _courseData._blockMap(scx1 + x, scy1 + y).Angle
                                End If
                            Next
                        Next
                        Me._moveIcon.BlockImages = newBlock
                        ' The icon is sized in screen pixels to cover exactly the selected cells.
                        Me._moveIcon.Size = New Size(CInt((scx2 - scx1) * blockSize), CInt((scy2 - scy1) * blockSize))
                        Me._moveIcon.Show()
                        mouseMode = enumMouseMode.SET_PART
                        selectRect.X = -1
                        selectRect.Y = -1
                        selectRect.Width = -1
                        selectRect.Height = -1

                        ' Recording the current cell means the click that takes the copy does not
                        ' also stamp it. Stamping starts when a pressed drag enters another cell,
                        ' or on the next click.
                        mouseDownBlockPoint.X = CInt(Int(e.X / blockSize))
                        mouseDownBlockPoint.Y = CInt(Int(e.Y / blockSize))


                        Me.Invalidate()

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Snaps the icon's top-left corner to the cell under the pointer. For example, with 25 px
    ''' blocks a pointer at (130, 60) puts the icon at (125, 50). While the left button is held, the
    ''' pattern is stamped again each time a new cell is entered.
    ''' </summary>
    Protected Sub OnMouseMoveSetPart(ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim tempX As Integer
        Dim tempY As Integer
        Dim blockSize As Double

        '移動中
        If mouseMovePoint.X <> e.X Or mouseMovePoint.Y <> e.Y Then

            mouseMovePoint.X = e.X
            mouseMovePoint.Y = e.Y

            ' Stamping hides the icon, so moving the pointer brings it back.
            _moveIcon.Show()

            blockSize = _screenZoom / 100 * _courseData._blockSize

            tempX = CInt(Int(e.X / blockSize) * blockSize)
            tempY = CInt(Int(e.Y / blockSize) * blockSize)

            If _moveIcon.Location.X <> tempX Or _moveIcon.Location.Y <> tempY Then
                _moveIcon.Location = New Point(tempX, tempY)
            End If
        End If

        '移動中にボタンを押している
        If e.Button = MouseButtons.Left And e.X >= 0 And e.Y >= 0 Then

            ' The non-negative test keeps negative coordinates, which Int would floor to negative
            ' cells, away from stamping.
            blockSize = _screenZoom / 100 * _courseData._blockSize

            Dim cblockX As Integer = CInt(Int(e.X / blockSize))
            Dim cblockY As Integer = CInt(Int(e.Y / blockSize))

            ' Stamps only on entering a new cell, so holding still does not restamp.
            If cblockX <> mouseDownBlockPoint.X Or cblockY <> mouseDownBlockPoint.Y Then
                mouseDownBlockPoint.X = cblockX
                mouseDownBlockPoint.Y = cblockY
                OnMouseDownSetPart(e)
            End If

        End If

    End Sub

    ''' <summary>
    ''' The left button stamps the held pattern with its top-left corner at the clicked cell,
    ''' clipping anything beyond the right or bottom edge. The right button turns the held pattern a
    ''' quarter turn clockwise. The change event is raised whichever button was used.
    ''' </summary>
    Protected Sub OnMouseDownSetPart(ByVal e As System.Windows.Forms.MouseEventArgs)

        If e.Button = MouseButtons.Left Then
            Dim blockSize As Double
            blockSize = _screenZoom / 100 * _courseData._blockSize

            Dim cblockX As Integer = CInt(Int(e.X / blockSize))
            Dim cblockY As Integer = CInt(Int(e.Y / blockSize))

            Dim ii As BlockImage(,)


            ii = _moveIcon.BlockImages
            Dim iWidth As Integer = ii.GetLength(0)
            Dim iHeight As Integer = ii.GetLength(1)

            For x As Integer = 0 To iWidth - 1
                For y As Integer = 0 To iHeight - 1
                    ' Only the upper bounds are checked. Callers supply non-negative coordinates:
                    ' OnMouseMoveSetPart tests them, and clicks come from inside the control.
                    If cblockX + x < _courseData._blockMap.GetLength(0) And cblockY + y < _courseData._blockMap.GetLength(1) Then
                        If _courseData._blockMap(cblockX + x, cblockY + y) Is Nothing Then
                            _courseData._blockMap(cblockX + x, cblockY + y) = New BlockImage
                        End If
                        ' OFF is the lowest enum value, so OFF and every real type are copied.
                        ' Stamping an OFF cell clears that map cell to OFF.
                        If ii(x, y).ImageType >= enumImageType.OFF Then

                            _courseData._blockMap(cblockX + x, cblockY + y).Angle = ii(x, y).Angle
                            _courseData._blockMap(cblockX + x, cblockY + y).ImageType = ii(x, y).ImageType
                            ' The next OnPaint redraws the cell into the cached bitmap.
                            _courseData._blockMap(cblockX + x, cblockY + y).OnPaint = True

                        End If
                    End If
                Next
            Next
            ' Hidden after stamping until the next mouse move shows it again.
            _moveIcon.Hide()
        ElseIf e.Button = MouseButtons.Right Then

            Dim w1 As Integer
            Dim h1 As Integer
            Dim ii As BlockImage(,) = _moveIcon.BlockImages
            Dim iWidth As Integer = ii.GetLength(0)
            Dim iHeight As Integer = ii.GetLength(1)
            ' The rotated array swaps dimensions: a w x h pattern becomes h x w.
            Dim Turn(iHeight - 1, iWidth - 1) As BlockImage

            For w1 = 0 To iWidth - 1
                For h1 = 0 To iHeight - 1
                    ' Each block also turns by 90 degrees, wrapping 270 back to 0.
                    ii(w1, h1).Angle += 90
                    If ii(w1, h1).Angle >= 360 Then
                        ii(w1, h1).Angle = 0
                    End If
                    ' Cell (w, h) moves to (iHeight - 1 - h, w), which is a clockwise turn. In a
                    ' 2-wide, 3-tall pattern, the top-left cell becomes the top-right cell of the
                    ' 3-wide, 2-tall result.
                    Turn(iHeight - h1 - 1, w1) = ii(w1, h1)
                Next
            Next
            _moveIcon.BlockImages = Turn
            ' Swapping width and height keeps the icon matched to the turned pattern.
            _moveIcon.Size = New Size(_moveIcon.Height, _moveIcon.Width)
            _moveIcon.Invalidate()
        End If

        RaiseEvent OnChangeCourseParts()

    End Sub

    Public Function GetPartMaxCount() As CourseParts
        ' Returns the stored part limits from the course data. They come only from a loaded file
        ' and are never computed from the map.
        Return _courseData._coursePartsMax
    End Function

    ''' <summary>
    ''' Tallies blocks by type across the map. BonusConerAB counts once as a corner and once as a
    ''' corner B. OFF blocks, Nothing cells and unlisted types are not counted, and an empty map
    ''' yields all zeros.
    ''' </summary>
    Public Function GetPartCount() As CourseParts
        Dim ret As CourseParts = New CourseParts
        If _courseData._blockMap Is Nothing = False Then
            Dim iWidth As Integer = _courseData._blockMap.GetLength(0)
            Dim iHeight As Integer = _courseData._blockMap.GetLength(1)

            Dim ii As BlockImage
            Dim w As Integer
            Dim h As Integer

            For h = 0 To iHeight - 1
                For w = 0 To iWidth - 1
                    ii = _courseData._blockMap(w, h)
                    If ii Is Nothing = False Then
                        If ii.ImageType = enumImageType.NormalAna0 Then
                            ret.Ana0Count += 1
                        ElseIf ii.ImageType = enumImageType.NormalAna2 Then
                            ret.Ana2Count += 1
                        ElseIf ii.ImageType = enumImageType.NormalAna1 Then
                            ret.Ana1Count += 1
                        ElseIf ii.ImageType = enumImageType.NormalConer Then
                            ret.ConerCount += 1
                        ElseIf ii.ImageType = enumImageType.BonusConerB Then
                            ret.ConerBCount += 1
                        ElseIf ii.ImageType = enumImageType.BonusAna1B1 Then
                            ret.Ana1B1Count += 1
                        ElseIf ii.ImageType = enumImageType.BonusAna1B2 Then
                            ret.Ana1B2Count += 1
                        ElseIf ii.ImageType = enumImageType.BonusConerAB Then
                            ret.ConerCount += 1
                            ret.ConerBCount += 1
                        End If
                    End If
                Next
            Next

        End If

        Return ret

    End Function


    Public Sub DebugPrint()
        With _courseData._blockMap
            Dim iWidth As Integer = .GetLength(0)
            Dim iHeight As Integer = .GetLength(1)
            Dim t As BlockImage
            For h As Integer = 0 To iHeight - 1
                For w As Integer = 0 To iWidth - 1
                    t = _courseData._blockMap(w, h)
                Next
            Next

            For h As Integer = 0 To iHeight - 1
                For w As Integer = 0 To iWidth - 1
                    t = _courseData._blockMap(w, h)
                Next
            Next

        End With
    End Sub

#End Region

#Region "ENUM"

    ''' <summary>
    ''' SET_PART = 1 and SELECT_PART = 2. The field default of 0 is neither.
    ''' </summary>
    Public Enum enumMouseMode
        SET_PART = 1
        SELECT_PART
    End Enum

    ''' <summary>
    ''' OFF = -1 is the lowest value, which the &gt;= OFF test in placement depends on. No member
    ''' has the value 4.
    ''' </summary>
    Public Enum enumImageType
        OFF = -1
        NormalAna0 = 0
        NormalAna2 = 1
        NormalAna1 = 2
        NormalConer = 3
        BonusConerB = 5
        BonusAna1B1 = 6
        BonusAna1B2 = 7
        BonusConerAB = 8
    End Enum

#End Region

#Region "Class"

    ''' <summary>
    ''' Serializable model with custom ISerializable. The string keys used in GetObjectData and in
    ''' the deserializing constructor define the binary file format, and the two must stay in step.
    ''' </summary>
    <Serializable()> _
    Public Class CourseData
        Implements System.Runtime.Serialization.ISerializable

        Public _maergSize As Size

        ''' <summary>
        ''' Starts with zero length in both dimensions, so GetLength returns 0 and every loop over
        ''' it does nothing until a size is set. It is indexed as (column, row).
        ''' </summary>
        Public _blockMap(-1, -1) As BlockImage
        Public _courseSize As Size
        ''' <summary>
        ''' Block edge in course pixels for a new course. Loading overwrites it.
        ''' </summary>
        Public _blockSize As Integer = 50
        Public _coursePartsMax As CourseParts = New CourseParts

        Sub New()

        End Sub

        ''' <summary>
        ''' Reads back the keys written by GetObjectData; a missing key throws. The part limits
        ''' alone are optional: files without them keep the new CourseParts from the field
        ''' initializer, which still runs in this constructor.
        ''' </summary>
        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)

            _maergSize = CType(info.GetValue("_maergSize", GetType(System.Drawing.Size)), System.Drawing.Size)
            _blockMap = CType(info.GetValue("_blockMap", GetType(BlockImage(,))), BlockImage(,))
            _courseSize = CType(info.GetValue("_courseSize", GetType(System.Drawing.Size)), System.Drawing.Size)
            _blockSize = CInt(info.GetValue("_blockSize", GetType(System.Int32)))

            Try
                _coursePartsMax = CType(info.GetValue("_coursePartsMax", GetType(CourseParts)), CourseParts)
            Catch ex As Exception

            End Try

        End Sub


        ''' <summary>
        ''' Writes the five fields under the names the deserializing constructor reads.
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            info.AddValue("_maergSize", _maergSize, GetType(System.Drawing.Size))
            info.AddValue("_courseSize", _courseSize, GetType(System.Drawing.Size))
            info.AddValue("_blockSize", _blockSize, GetType(System.Int32))
            info.AddValue("_blockMap", _blockMap, GetType(BlockImage(,)))
            info.AddValue("_coursePartsMax", _coursePartsMax, GetType(CourseParts))
        End Sub

        ''' <summary>
        ''' Writes one CourseData root element carrying the sizes as attributes. It adds one block
        ''' child per non-Nothing cell, row by row, with the type as its enum name (such as
        ''' NormalAna0) and the angle as a number. Nothing cells are left out, so an absent
        ''' coordinate means an empty cell.
        ''' </summary>
        Public Sub save(ByVal filename As String)
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlDec As Xml.XmlDeclaration
            xmlDec = xmlDoc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
            xmlDoc.AppendChild(xmlDec)

            Dim xmlToplevel As Xml.XmlElement
            xmlToplevel = xmlDoc.CreateElement("CourseData")
            xmlDoc.AppendChild(xmlToplevel)
            xmlToplevel.SetAttribute("maergWidth", _maergSize.Width.ToString())
            xmlToplevel.SetAttribute("maergHeight", _maergSize.Height.ToString())
            xmlToplevel.SetAttribute("courseWidth", _courseSize.Width.ToString())
            xmlToplevel.SetAttribute("courseHeight", _courseSize.Height.ToString())
            xmlToplevel.SetAttribute("blockSize", _blockSize.ToString())


            Dim iWidth As Integer = _blockMap.GetLength(0)
            Dim iHeight As Integer = _blockMap.GetLength(1)

            For h As Integer = 0 To iHeight - 1
                For w As Integer = 0 To iWidth - 1
                    Dim itmBmp As BlockImage = _blockMap(w, h)
                    If Not itmBmp Is Nothing Then
                        Dim xmlBlock As Xml.XmlElement
                        xmlBlock = xmlDoc.CreateElement("block")
                        xmlBlock.SetAttribute("x", w.ToString)
                        xmlBlock.SetAttribute("y", h.ToString)
                        xmlBlock.SetAttribute("type", itmBmp.ImageType.ToString)
                        xmlBlock.SetAttribute("angle", itmBmp.Angle.ToString)
                        xmlToplevel.AppendChild(xmlBlock)
                    End If
                Next w
            Next h
            xmlDoc.Save(filename)

        End Sub

    End Class

    'コースファイルに入っている型だけを返し、ほかの型はデシリアル化させない
    Private Class CourseBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        ''' <summary>
        ''' Accepts a type only when its full name equals one of the five listed types; the assembly
        ''' name is ignored. Any other name throws SerializationException, which aborts Deserialize
        ''' in CourseLoad.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As System.Type
            For Each t As System.Type In New System.Type() {GetType(CourseData), GetType(BlockImage), GetType(BlockImage(,)), GetType(CourseParts), GetType(Size)}
                If t.FullName = typeName Then
                    Return t
                End If
            Next
            Throw New System.Runtime.Serialization.SerializationException(typeName)
        End Function

    End Class




#End Region

End Class
