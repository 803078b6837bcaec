Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One test for each job of ../shared/JOBS.md, through the main window's own buttons, menus and mouse
''' handling.
''' </summary>
Public Class JobTests

    ' 1
    <Fact> Public Sub StartOpensAnEmpty800x450CourseAt100Percent()
        ' Main does not return while its window is open, so the window is read and closed from
        ' inside the Answer timer and the values are kept here to be checked afterwards.
        Dim seen As String = Nothing
        Answer(Function(x) TypeOf x Is frmLauout, Sub(x)
                                                       Dim f As frmLauout = CType(x, frmLauout)
                                                       ' Caption, size label, part-size label, zoom and the
                                                       ' seven counts joined by "|" let one Equal check the
                                                       ' whole start state, and the counts of an empty
                                                       ' course read "0 0 0 0 0 0 0".
                                                       seen = String.Join("|", f.Text, f.Label2.Text, f.Label4.Text, f.Panel3.ScreenZoom, Counts(f))
                                                       f.Close()
                                                   End Sub)
        frmLauout.Main()
        ' The expected title takes the version from the built assembly, so it follows whatever
        ' version is built.
        Dim version As String = GetType(frmLauout).Assembly.GetName().Version.ToString()
        Assert.Equal("MiniZ-Layout2 Ver." & version & "|800 x 450(cm)|50(cm)|100|0 0 0 0 0 0 0", seen)
    End Sub

    ' 2
    <Fact> Public Sub ASinglePartGoesInTheClickedCellAndInEachCellOfADrag()
        ' Each test makes its own main window, and Using disposes it even when an assertion fails.
        Using f As frmLauout = ShowMain()
            f.Button1.PerformClick()
            ClickCell(f.Panel3, 1, 1)
            ClickCell(f.Panel3, 3, 2)
            ' Move with the left button held is a drag, so with the first press at (3,2) the parts
            ' land in (3,2), (4,2) and (5,2), which makes four cells with the one at (1,1).
            Mouse(f.Panel3, "Move", MouseButtons.Left, 4, 2)
            Mouse(f.Panel3, "Move", MouseButtons.Left, 5, 2)
            Dim c As Dictionary(Of String, String) = Cells(f.Panel3)
            Assert.Equal({"1/0", "1/0", "1/0", "1/0"}, {c("1,1"), c("3,2"), c("4,2"), c("5,2")})
            Assert.Equal(4, c.Count)
            ' lblAna2Count is the total that counts this part, so it must match the four exported
            ' cells.
            Assert.Equal("4", f.lblAna2Count.Text)
        End Using
    End Sub

    ' 3
    <Fact> Public Sub ACombinationLeavesTheCellsOfItsGaps()
        Using f As frmLauout = ShowMain()
            f.Button1.PerformClick()
            ClickCell(f.Panel3, 0, 0)
            f.Button4.PerformClick()
            ClickCell(f.Panel3, 2, 1)
            f.Button21.PerformClick()
            ClickCell(f.Panel3, 0, 0)
            ' The part placed first at 0,0 is still type 1 after Button21 is pressed on that cell,
            ' and the other five cells hold what the two combinations left around it, including a
            ' 0/0 block at 2,1.
            Dim c As Dictionary(Of String, String) = Cells(f.Panel3)
            Assert.Equal({"1/0", "11/0", "12/0", "11/0", "12/0", "0/0"}, {c("0,0"), c("1,0"), c("2,0"), c("0,1"), c("1,1"), c("2,1")})
        End Using
    End Sub

    ' 4
    <Fact> Public Sub ARightClickTurnsTheHeldCombinationAsAWhole()
        Using f As frmLauout = ShowMain()
            f.Button8.PerformClick()
            ' The right press turns the held combination before the left press places it, so all
            ' three of its cells come out turned.
            ClickCell(f.Panel3, 4, 4, MouseButtons.Right)
            ClickCell(f.Panel3, 4, 4)
            Dim c As Dictionary(Of String, String) = Cells(f.Panel3)
            ' The turned combination runs down column 4 from row 4 to row 6, and a count of 3
            ' shows that nothing else was placed.
            Assert.Equal({"1/270", "0/90", "1/90"}, {c("4,4"), c("4,5"), c("4,6")})
            Assert.Equal(3, c.Count)
        End Using
    End Sub

    ' 5
    <Fact> Public Sub SelectCopyFramesCellsAndPutsTheCopyElsewhere()
        Using f As frmLauout = ShowMain()
            f.Button1.PerformClick()
            ClickCell(f.Panel3, 1, 1)
            f.Button2.PerformClick()
            ClickCell(f.Panel3, 2, 1)
            f.btnSelect.PerformClick()
            ' In select mode the first left press at (1,1) starts a frame that follows the
            ' pointer.
            ClickCell(f.Panel3, 1, 1)
            Mouse(f.Panel3, "Move", MouseButtons.None, 2, 2)
            ' With 50-pixel cells x = 50 is the first pixel of column 1 and y = 120 lies inside
            ' row 2, so this pixel is on the left side of a frame from (1,1) to (2,2).
            Assert.True(RedAt(f.Panel3, 50, 120))
            ' A right press cancels the selection, and the frame is no longer drawn.
            Mouse(f.Panel3, "Down", MouseButtons.Right, 2, 2)
            Assert.False(RedAt(f.Panel3, 50, 120))

            ClickCell(f.Panel3, 1, 1)
            Mouse(f.Panel3, "Move", MouseButtons.None, 2, 1)
            ' The left press at (2,1) closes a one-row frame over the type 1 and type 2 parts, so
            ' the next left click puts the copy down with its first cell at that click.
            Mouse(f.Panel3, "Down", MouseButtons.Left, 2, 1)
            ClickCell(f.Panel3, 5, 5)
            Dim c As Dictionary(Of String, String) = Cells(f.Panel3)
            Assert.Equal({"1/0", "2/0"}, {c("5,5"), c("6,5")})
            ' Four cells: the two originals and the two copies at (5,5) and (6,5).
            Assert.Equal(4, c.Count)

            ' A selection begun and ended in the margin past the last cell takes the last cell.
            f.Button2.PerformClick()
            ' (15,8) is the last cell of the 16 x 9 grid of an 800 x 450 course with 50 cm cells.
            ClickCell(f.Panel3, 15, 8)
            f.btnSelect.PerformClick()
            For Each what As String In {"Move", "Down", "Move", "Down"}
                ' (805, 455) lies past the 800 x 450 of cells, so both the start and the end of
                ' this selection fall in the margin.
                MouseAt(f.Panel3, what, If(what = "Down", MouseButtons.Left, MouseButtons.None), New Point(805, 455))
            Next
            ' The copy of cell (15,8) comes down at (0,3), so its type 2 shows that the margin
            ' selection took the last cell.
            ClickCell(f.Panel3, 0, 3)
            Assert.Equal("2/0", Cells(f.Panel3)("0,3"))
        End Using
    End Sub

    ''' <summary>
    ''' The whole control is rendered through DrawToBitmap, and one pixel is compared with pure red
    ''' by its ARGB value, so any other shade counts as not red.
    ''' </summary>
    Private Shared Function RedAt(ByVal grid As LayoutControl, ByVal x As Integer, ByVal y As Integer) As Boolean
        Using bmp As New Bitmap(grid.Width, grid.Height)
            grid.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
            Return bmp.GetPixel(x, y).ToArgb() = Color.Red.ToArgb()
        End Using
    End Function

    ' 6
    <Fact> Public Sub TheCountsFollowEveryChange()
        Using f As frmLauout = ShowMain()
            f.Button19.PerformClick()
            ClickCell(f.Panel3, 0, 0)
            ' Counts reads Ana0, Ana2, Ana1, Coner, ConerB, Ana1B1, Ana1B2 in that order, so one
            ' Button19 placement adds one to five of the seven totals.
            Assert.Equal("1 0 0 1 1 1 1", Counts(f))
        End Using
    End Sub

    ' 7
    <Fact> Public Sub ZoomRedrawsAtThePercentageAndIgnoresText()
        Using f As frmLauout = ShowMain()
            f.cmbZoom.Text = "50"
            ' At 50% the 800 x 450 course is drawn at 400 x 225, and the control is ten pixels
            ' larger each way.
            Assert.Equal(New Size(410, 235), f.Panel3.Size)
            f.cmbZoom.Text = "abc"
            ' Text that is not a number leaves the zoom and the size as they were.
            Assert.Equal(New Size(410, 235), f.Panel3.Size)
            f.Button1.PerformClick()
            ' Mouse scales by ScreenZoom, so at 50% with 50 cm cells a cell is 25 pixels and the
            ' centre of (3,2) is (87,62).
            ClickCell(f.Panel3, 3, 2)
            Assert.Equal("1/0", Cells(f.Panel3)("3,2"))
        End Using
    End Sub

    ' 8
    <Fact> Public Sub NewMakesAnEmptyCourseOfTheGivenSize()
        Using f As frmLauout = ShowMain()
            f.Button1.PerformClick()
            ClickCell(f.Panel3, 0, 0)
            Dim seen As New List(Of String)
            AnswerSize("600", "300", 0, seen)
            f.menuNew.PerformClick()
            ' The dialog was opened showing the current 800 x 450, and it was read before
            ' AnswerSize overwrote the boxes.
            Assert.Equal({"800 x 450"}, seen)
            ' Part 0 checks neither radio button, yet the part size comes out 30(cm), and the new
            ' course drops the part placed before it.
            Assert.Equal("600 x 300(cm)|30(cm)|0", f.Label2.Text & "|" & f.Label4.Text & "|" & f.lblAna2Count.Text)
            Assert.Equal(New Size(600, 300), f.Panel3.CourseSize)
        End Using
    End Sub

    ' 9
    <Fact> Public Sub ResizeKeepsThePlacedParts()
        Using f As frmLauout = ShowMain()
            f.Button1.PerformClick()
            ClickCell(f.Panel3, 0, 0)
            AnswerSize("400", "250", 30, New List(Of String))
            f.MenuSize.PerformClick()
            ' Unlike New, Size keeps the placed part, so the count stays 1 and cell (0,0) keeps
            ' its type.
            Assert.Equal("400 x 250(cm)|30(cm)|1", f.Label2.Text & "|" & f.Label4.Text & "|" & f.lblAna2Count.Text)
            Assert.Equal("1/0", Cells(f.Panel3)("0,0"))
        End Using
    End Sub

    ' 10
    <Fact> Public Sub SaveWritesCurAndPngAndIgnoresOtherNames()
        Dim dir As String = NewFolder()
        Using f As frmLauout = ShowMain()
            f.SaveFileDialog1.FileName = Path.Combine(dir, "oval.cur")
            AcceptDialog()
            f.MenuItem2.PerformClick()
            ' One save writes both the .cur file and a .png of the same name beside it.
            Assert.True(File.Exists(Path.Combine(dir, "oval.cur")) And File.Exists(Path.Combine(dir, "oval.png")))
            Assert.Equal("Mini-Z ウレタンレイアウト[" & Path.Combine(dir, "oval.cur") & "]", f.Text)

            f.SaveFileDialog1.FileName = Path.Combine(dir, "loop.CUR")
            AcceptDialog()
            f.MenuItem2.PerformClick()
            ' With the extension in capitals no file is written, so the folder still holds only
            ' the two files from the first save.
            Assert.Equal(2, Directory.GetFiles(dir).Length)
        End Using
    End Sub

    ' 11
    <Fact> Public Sub OpenOfAPngLoadsTheCurBesideIt()
        Dim name As String = Path.Combine(NewFolder(), "oval")
        Using f As frmLauout = ShowMain()
            f.Panel3.SetCourseSize(New Size(600, 300), 30, False)
            f.Button2.PerformClick()
            ClickCell(f.Panel3, 2, 1)
            ' CourseSave gets the .cur path and the base name, which gives the .png beside it that
            ' the second window opens.
            f.Panel3.CourseSave(name & ".cur", name)
        End Using
        Using f As frmLauout = ShowMain()
            f.OpenFileDialog1.FileName = name & ".png"
            AcceptDialog()
            ' The dialog returns the .png path, yet size, part size and cell (2,1) come from the
            ' .cur beside it, while the caption keeps the .png name.
            f.MenuItem3.PerformClick()
            Assert.Equal("600 x 300(cm)|30(cm)|1", f.Label2.Text & "|" & f.Label4.Text & "|" & f.lblAna1Count.Text)
            Assert.Equal("2/0", Cells(f.Panel3)("2,1"))
            Assert.Equal("Mini-Z ウレタンレイアウト[" & name & ".png]", f.Text)
        End Using
    End Sub

    ' 12
    <Fact> Public Sub GifImageHoldsTheCourseAndItsLegend()
        Dim name As String = Path.Combine(NewFolder(), "course.gif")
        Dim part As Integer
        Using f As frmLauout = ShowMain()
            f.Button4.PerformClick()
            ClickCell(f.Panel3, 0, 0)
            f.SaveFileDialog1.FileName = name
            AcceptDialog()
            f.menuSaveBmp.PerformClick()
        End Using
        Using img As New Bitmap(name)
            Assert.Equal(Imaging.ImageFormat.Gif.Guid, img.RawFormat.Guid)
            ' The image has 32 pixels per cell, 16 x 9 cells, and a 160-pixel band below them.
            Assert.Equal(New Size(16 * 32, 9 * 32 + 160), img.Size)
            Dim white As Integer = Color.White.ToArgb()
            Assert.NotEqual(white, img.GetPixel(16, 16).ToArgb())
            part = img.GetPixel(16, 16).ToArgb()
            ' (16, 336) lies in the band under the nine rows of cells, so a coloured pixel there
            ' is the legend.
            Assert.NotEqual(white, img.GetPixel(16, 10 * 32 + 16).ToArgb())
        End Using

        ' A course as tall as it is wide keeps 32 pixels a cell, so its last cell is in the picture.
        Using f As frmLauout = ShowMain()
            ' A 500 x 500 course with 50 cm cells is 10 x 10 cells, so the centre of its last
            ' cell, (304,304), must show the same colour as cell (0,0) did in the first image.
            f.Panel3.SetCourseSize(New Size(500, 500), 50, False)
            f.Button4.PerformClick()
            ClickCell(f.Panel3, 9, 9)
            name = Path.ChangeExtension(name, ".square.gif")
            f.SaveFileDialog1.FileName = name
            AcceptDialog()
            f.menuSaveBmp.PerformClick()
        End Using
        Using img As New Bitmap(name)
            Assert.Equal(part, img.GetPixel(9 * 32 + 16, 9 * 32 + 16).ToArgb())
        End Using
    End Sub

    ' 13
    <Fact> Public Sub ExportWritesTheCourseAsXml()
        Dim name As String = Path.Combine(NewFolder(), "course.mlay")
        Using f As frmLauout = ShowMain()
            f.Button5.PerformClick()
            ClickCell(f.Panel3, 0, 0)
            f.SaveFileDialog2.FileName = name
            AcceptDialog()
            f.MenuItem8.PerformClick()
        End Using
        Dim doc As New Xml.XmlDocument
        doc.Load(name)
        Dim top As Xml.XmlElement = doc.DocumentElement
        ' The root element carries the course size and the cell size in cm.
        Assert.Equal("800 450 50", top.GetAttribute("courseWidth") & " " & top.GetAttribute("courseHeight") & " " & top.GetAttribute("blockSize"))
        Dim b As Xml.XmlElement = CType(doc.SelectSingleNode("/CourseData/block[@x='1' and @y='0']"), Xml.XmlElement)
        ' The part was placed by a click at (0,0), and the export shows a block of type 1 at 270
        ' degrees in the cell to its right.
        Assert.Equal("1/270", b.GetAttribute("type") & "/" & b.GetAttribute("angle"))
    End Sub

    ' 14
    <Fact> Public Sub PrintPutsTheCourseOnTheChosenPrinter()
        Dim pdfs As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' The test counts on the accepted print dialog's printer writing files into the PDF folder
        ' of the user profile, so a file count above this starting one is the proof that printing
        ' happened.
        Dim before As Integer = If(Directory.Exists(pdfs), Directory.GetFiles(pdfs).Length, 0)
        Using f As frmLauout = ShowMain()
            f.Button1.PerformClick()
            ClickCell(f.Panel3, 0, 0)
            AcceptDialog()
            f.MenuPrint.PerformClick()
        End Using
        ' Printing may finish after the window has closed, so the folder is polled for up to 60
        ' seconds.
        Assert.True(Pump(Function() Directory.Exists(pdfs) AndAlso Directory.GetFiles(pdfs).Length > before, 60))
    End Sub

    ' 15
    <Fact> Public Sub ExitClosesTheProgram()
        Dim main As frmLauout = Nothing
        Dim stuck As Boolean = False
        Answer(Function(x) TypeOf x Is frmLauout, Sub(x)
                                                       main = CType(x, frmLauout)
                                                       main.MenuItem4.PerformClick()
                                                   End Sub)
        ' If the exit menu leaves the program running, the watchdog marks the test stuck after ten
        ' seconds and disposes the window so that Main returns and the test fails instead of
        ' hanging.
        Dim watchdog As New Timer With {.Interval = 10000}
        AddHandler watchdog.Tick, Sub()
                                      watchdog.Stop()
                                      stuck = True
                                      main.Dispose()
                                  End Sub
        watchdog.Start()
        frmLauout.Main()
        watchdog.Stop()
        Assert.False(stuck)
        Assert.True(main.IsDisposed)
    End Sub

    ' 16
    <Fact> Public Sub ASizeThatIsNoNumberShowsFatalErrorAndTheProgramGoesOn()
        Using f As frmLauout = ShowMain()
            Dim box As String = Nothing
            AnswerSize("abc", "450", 50, New List(Of String))
            ' Every main window made in this process has added its handler, so there is a box for each.
            Dim boxes As Timer = Answer(Function(x) x.Text = "Fatal Error", Sub(x)
                                                                                box = x.Text
                                                                                x.Close()
                                                                            End Sub, True)
            ' Inside a window message, as a real click is, so that the exception reaches OnThreadException.
            Dim once As PaintEventHandler = Nothing
            once = Sub(s, e)
                       ' The handler removes itself first, so the menu click runs in one paint
                       ' only and not again on each repaint.
                       RemoveHandler f.Paint, once
                       f.MenuSize.PerformClick()
                   End Sub
            AddHandler f.Paint, once
            f.Invalidate()
            Assert.True(Pump(Function() box IsNot Nothing))
            ' Disposing the timer stops it from closing boxes in later tests.
            boxes.Dispose()
            Assert.False(f.IsDisposed)
            ' The failed resize leaves the course size as it was.
            Assert.Equal("800 x 450(cm)", f.Label2.Text)
        End Using
    End Sub

End Class
