Imports System.Reflection

''' <summary>
''' テストでフォームを動かす道具。モーダルの間も回るタイマーでダイアログに答え、マウスはポインタの下の
''' コントロール（持っている部品があればそれ）に送る。
''' </summary>
Module Harness

    ''' <summary>Shows a new main window, as Main would, and lets it load.</summary>
    Public Function ShowMain() As frmLauout
        Dim f As New frmLauout()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Runs action on the UI thread as soon as a visible form matches: once, or for each such form.</summary>
    Public Function Answer(ByVal match As Func(Of Form, Boolean), ByVal action As Action(Of Form), Optional ByVal repeat As Boolean = False) As Timer
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim found As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso match(x))
                                If found IsNot Nothing Then
                                    tm.Enabled = repeat
                                    action(found)
                                End If
                            End Sub
        tm.Start()
        Return tm
    End Function

    ''' <summary>Fills the size dialog and presses OK.</summary>
    Public Sub AnswerSize(ByVal width As String, ByVal height As String, ByVal part As Integer, ByVal seen As List(Of String))
        Answer(Function(x) TypeOf x Is frmSize, Sub(x)
                                                  Dim d As frmSize = CType(x, frmSize)
                                                  seen.Add(d.TextBox1.Text & " x " & d.TextBox2.Text)
                                                  d.TextBox1.Text = width
                                                  d.TextBox2.Text = height
                                                  d.RadioButton1.Checked = (part = 30)
                                                  d.RadioButton2.Checked = (part = 50)
                                                  d.btnOK.PerformClick()
                                              End Sub)
    End Sub

    ''' <summary>Presses the default button of the next file or print dialog.</summary>
    Public Sub AcceptDialog()
        Answer(Function(x) x.GetType().FullName.EndsWith("DialogForm"), Sub(x) CType(x.AcceptButton, Button).PerformClick())
    End Sub

    Public Function Pump(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 10) As Boolean
        Dim limit As Date = Date.Now.AddSeconds(seconds)
        While Not done() AndAlso Date.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return done()
    End Function

    ''' <summary>Sends a mouse event at the centre of cell (cx, cy) to the control under that point.</summary>
    Public Sub Mouse(ByVal grid As LayoutControl, ByVal what As String, ByVal button As MouseButtons, ByVal cx As Integer, ByVal cy As Integer)
        Dim size As Integer = CInt(grid.CourseBlockSize * grid.ScreenZoom / 100)
        MouseAt(grid, what, button, New Point(cx * size + size \ 2, cy * size + size \ 2))
    End Sub

    ''' <summary>Sends a mouse event at point p of the grid to the control under that point.</summary>
    Public Sub MouseAt(ByVal grid As LayoutControl, ByVal what As String, ByVal button As MouseButtons, ByVal p As Point)
        Dim target As Control = grid
        Dim child As Control = grid.GetChildAtPoint(p, GetChildAtPointSkip.Invisible)
        If child IsNot Nothing Then
            target = child
            p.Offset(-child.Left, -child.Top)
        End If
        GetType(Control).GetMethod("OnMouse" & what, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {New MouseEventArgs(button, 1, p.X, p.Y, 0)})
    End Sub

    ''' <summary>Moves the pointer to the cell, then presses the button there.</summary>
    Public Sub ClickCell(ByVal grid As LayoutControl, ByVal cx As Integer, ByVal cy As Integer, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Mouse(grid, "Move", MouseButtons.None, cx, cy)
        Mouse(grid, "Down", button, cx, cy)
    End Sub

    ''' <summary>The placed cells as "x,y" to "type/angle", read from the program's own export.</summary>
    Public Function Cells(ByVal grid As LayoutControl) As Dictionary(Of String, String)
        Dim path As String = IO.Path.GetTempFileName()
        grid.CourseSaveXml(path)
        Dim doc As New Xml.XmlDocument
        doc.Load(path)
        IO.File.Delete(path)
        Return doc.SelectNodes("/CourseData/block").Cast(Of Xml.XmlElement)().ToDictionary( _
            Function(b) b.GetAttribute("x") & "," & b.GetAttribute("y"), Function(b) b.GetAttribute("type") & "/" & b.GetAttribute("angle"))
    End Function

    Public Function Counts(ByVal f As frmLauout) As String
        Return String.Join(" ", f.lblAna0Count.Text, f.lblAna2Count.Text, f.lblAna1Count.Text, f.lblConerCount.Text, _
                           f.lblConerBCount.Text, f.lblAna1B1Count.Text, f.lblAna1B2Count.Text)
    End Function

    Public Function NewFolder() As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "miniz-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(path)
        Return path
    End Function

End Module
