Imports System.Threading

''' <summary>
''' Main window. The left palette picks a part or combination, Panel3 holds the course grid, and the
''' labels along the bottom show how many of each tile are placed.
''' </summary>
Public Class frmLauout
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

	''' <summary>
	''' STAThread puts the UI thread in a single-threaded apartment, which Windows Forms needs for
	''' the common dialogs this window opens, such as OpenFileDialog, SaveFileDialog and
	''' PrintDialog. Application.Run returns only after that form closes, so Main ends when the
	''' window does.
	''' </summary>
	<STAThread()> Public shared Sub Main()
		' Runs the My.Forms default instance. Creating it runs New, which loads every part image
		' before the window appears.
		Application.Run(My.Forms.frmLauout)
	End Sub

	''' <summary>
	''' Shows the same fixed text for every exception, whatever it is. Abort ends the program;
	''' Retry and Ignore return from the handler and let the message loop carry on.
	''' </summary>
	Public Sub OnThreadException(ByVal sender As Object, ByVal t As ThreadExceptionEventArgs)
		' MessageBox.Show takes the text first and the caption second, so the same fixed words
		' appear in both the body and the title bar.
		Dim result As DialogResult = MessageBox.Show("Fatal Error", "Fatal Error", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Stop)
		If result = DialogResult.Abort Then
			' Application.Exit closes all forms and ends the message loop once this handler
			' returns. On Retry or Ignore nothing is done at all, so the work of the event that
			' threw is dropped and the window simply waits for the next input.
			Application.Exit()
		End If
	End Sub

    ''' <summary>
    ''' Order matters in this constructor. The images go into glBlockImages first, then
    ''' InitializeComponent builds the designer controls, and only after that is Panel3 set up.
    ''' Panel3 is created inside InitializeComponent and cannot be used before it runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

		' Only exceptions raised while the message loop runs reach this handler. Anything thrown
		' earlier in this constructor happens before Application.Run and is not routed here.
		AddHandler Application.ThreadException, AddressOf OnThreadException

        Dim ass As System.Reflection.Assembly
        ' The executing assembly is this program, where the .gif files are embedded, and it is
        ' fetched once and reused for every slot below. GetManifestResourceStream matches names
        ' exactly, case included, and returns Nothing for an unknown name. The Bitmap constructor
        ' then throws, so a renamed resource stops the program before its window opens.
        ass = System.Reflection.Assembly.GetExecutingAssembly()
        'ブロック画像の読み込み
        glBlockImages(0) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u1.gif"))
        glBlockImages(1) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u2.gif"))
        glBlockImages(2) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u3.gif"))
        glBlockImages(3) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u4.gif"))
        ' Slot 4 takes u0.gif while slots 0 to 3 take u1 to u4, so up to slot 4 the slot number
        ' and the number in the file name differ. From slot 5 to slot 19 they agree.
        glBlockImages(4) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u0.gif"))
        glBlockImages(5) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u5.gif"))
        glBlockImages(6) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u6.gif"))
        glBlockImages(7) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u7.gif"))
        glBlockImages(8) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u8.gif"))
		' Slot 9 is not loaded, and no button here uses ImageType 9.
		glBlockImages(10) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u10.gif"))
		' Names from here add a suffix after the number, such as -45A or -ov1, and the lookup
		' needs the full name with its suffix and case.
		glBlockImages(11) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u11-45A.gif"))
		glBlockImages(12) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u12-45B.gif"))
		glBlockImages(13) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u13-45D.gif"))
		glBlockImages(14) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u14.gif"))
		glBlockImages(15) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u15-ov1.gif"))
		glBlockImages(16) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u16-ov2.gif"))
		glBlockImages(17) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u17-ov3.gif"))
		glBlockImages(18) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u18-ov4.gif"))
		glBlockImages(19) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u19-ov5.gif"))
		' Slots 20 to 23, 27, 28 and 31 to 33 reuse pictures of lower slots. Each still gets its
		' own Bitmap from a fresh stream, so mirroring or changing one never touches another.
		glBlockImages(20) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u1.gif"))
		' Slot 20 repeats u1 from slot 0, and slots 21 to 23 repeat u5, u6 and u7 from slots 5 to
		' 7.
		glBlockImages(21) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u5.gif"))
		glBlockImages(22) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u6.gif"))
		glBlockImages(23) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u7.gif"))
		' Several names from slot 24 on start with an upper-case U, and U30-ov5 mixes cases.
		' Because the lookup is case-sensitive, each must be written exactly as the embedded
		' resource is named.
		glBlockImages(24) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.U24-OV1.gif"))
		glBlockImages(25) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.U25-OV2.gif"))
		glBlockImages(26) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.U26-OV3.gif"))
		' Slots 27, 28 and 31 to 33 repeat u6, u1, u5, u7 and u1. They lie inside 24 to 34, so the
		' loop below also gives each of them a mirrored copy.
		glBlockImages(27) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u6.gif"))
		glBlockImages(28) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u1.gif"))
		glBlockImages(29) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.U29-OV4.gif"))
		glBlockImages(30) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.U30-ov5.gif"))
		glBlockImages(31) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u5.gif"))
		glBlockImages(32) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u7.gif"))
		glBlockImages(33) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u1.gif"))
		glBlockImages(34) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.U34-ov6.gif"))
		Dim l2 As Integer
		' This loop reads slots 24 to 35 and writes slots 35 to 46, so it has to run after those
		' slots are loaded above. Slots 47 and 48 are set after it, outside the range it writes.
		For l2 = 0 To 11
			' RotateFlip changes an image in place, so each source is cloned first; without Clone
			' the slot being read would be mirrored as well. For l2 = 0 slot 24 is copied to 35,
			' and for l2 = 10 slot 34 is copied to 45.
			glBlockImages(35 + l2) = CType(glBlockImages(l2 + 24).Clone(), Image)
			' RotateNoneFlipX mirrors the image left to right without rotating it. Slot 35 is
			' written at l2 = 0 and read again at l2 = 11, so slot 46 is a flip of the already
			' flipped slot 24 and shows slot 24 the right way round. Running the loop from 11 down
			' to 0 would read slot 35 before anything is stored there.
			glBlockImages(35 + l2).RotateFlip(RotateFlipType.RotateNoneFlipX)
		Next
		' File numbers and slots no longer match here: u35 and u36 land in slots 47 and 48, while
		' slots 35 and 36 hold mirrored copies made by the loop.
		glBlockImages(47) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u35.gif"))
        glBlockImages(48) = New Bitmap(ass.GetManifestResourceStream("MiniZ_Layout.u36.gif"))
		'ツールボタンイメージ
		InitializeComponent()

        'ウレタンコントロール初期値
        Panel3.CourseSize = New Size(800, 450) ''コースサイズ
        ' Together with the size above, these replace the designer values of 120 x 120 and zoom
        ' 150, so the course opens at 800 x 450 and 100 percent.
        Panel3.ScreenZoom = 100 '表示倍率

        '最初のアイコンは「直行コース」
        Dim cip As CourseIcon
        ' VB array bounds are upper indices, so biss(0, 0) is one cell and biss(2, 3) holds 3 x 4
        ' cells.
        Dim biss(0, 0) As BlockImage
        ' This starting icon is the same one-cell NormalAna0 part that Button4 builds, except that
        ' Angle is set to 0 here and left at the BlockImage default there. DrawMode is not set in
        ' New, unlike in every part button.
        cip = New CourseIcon()
        biss(0, 0) = New BlockImage()
        biss(0, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna0 '直行コース
        biss(0, 0).Angle = 0 '直行コース
        cip.BlockImages = biss
        Panel3.CourseIcon = cip

        ' Both labels are rebuilt from Panel3 after every size change or load in the same form,
        ' for example "800 x 450(cm)" and "50(cm)".
        Me.Label2.Text = Panel3.CourseSize.Width.ToString + " x " + Panel3.CourseSize.Height.ToString + "(cm)"
        Me.Label4.Text = Panel3.CourseBlockSize.ToString + "(cm)"
    End Sub

#End Region

    ''' <summary>
    ''' Each part button builds a new CourseIcon and array, so the panel never holds an array from
    ''' an earlier selection. Each one ends by switching Panel3 to SET_PART. Single parts leave
    ''' Angle unset, so it keeps the BlockImage default.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        '空白部品
        Dim cip As CourseIcon
        ' Declaring the array only reserves the cell. Its element starts as Nothing, so the New
        ' BlockImage() on the next line must run before any property is set, and each part button
        ' repeats this step for every cell.
        Dim biss(0, 0) As BlockImage
        cip = New CourseIcon()
        biss(0, 0) = New BlockImage()
        ' OFF (-1) has no slot in glBlockImages. It is distinct from -2, which the combination
        ' buttons place in some cells.
        biss(0, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.OFF
        cip.BlockImages = biss
        Panel3.CourseIcon = cip
        ' Every part button sets SET_PART, so picking a part also leaves SELECT_PART, which only
        ' btnSelect turns on.
        Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
    End Sub

    ''' <summary>
    ''' Builds the same NormalAna0 cell that New installs at startup, so this button brings back the
    ''' starting part, with Angle left at its default instead of 0.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        '直行コース
        Dim cip As CourseIcon
        Dim biss(0, 0) As BlockImage
        cip = New CourseIcon()
        biss(0, 0) = New BlockImage()
        biss(0, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna0
        cip.BlockImages = biss
        Panel3.CourseIcon = cip
        Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
    End Sub

	''' <summary>
	''' Button1 selects NormalAna2 and Button2 selects NormalAna1, so the button numbers run
	''' opposite to the type names. Button3 gives the single NormalConer.
	''' </summary>
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		'ローテーション1
		Dim cip As CourseIcon
		Dim biss(0, 0) As BlockImage
		cip = New CourseIcon()
		biss(0, 0) = New BlockImage()
		biss(0, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
		Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
		'ローテーション2
		Dim cip As CourseIcon
		Dim biss(0, 0) As BlockImage
		cip = New CourseIcon()
		biss(0, 0) = New BlockImage()
		biss(0, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna1
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
		Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
		'ローテーション3
		Dim cip As CourseIcon
		Dim biss(0, 0) As BlockImage
		cip = New CourseIcon()
		biss(0, 0) = New BlockImage()
		' Angle is unset here, while the combination buttons place NormalConer at 0, 90, 180 and
		' 270.
		biss(0, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalConer
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
		Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
		'簡易スロットコーナー１
		Dim cip As CourseIcon
		' A 2 x 2 block: the corner at (0, 0) is turned 0, its two neighbours are NormalAna2 at
		' 270 and 180, and (1, 1) is NormalAna1 at 90. Button15, Button11 and Button16 begin with
		' these same four cells. Every combination button sets each cell of its array, so none is
		' left Nothing when the icon reaches Panel3.
		Dim biss(1, 1) As BlockImage
		cip = New CourseIcon()
		biss(0, 0) = New BlockImage()
		biss(0, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalConer
		biss(0, 0).Angle = 0
		biss(1, 0) = New BlockImage()
		biss(1, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
		biss(1, 0).Angle = 270
		biss(0, 1) = New BlockImage()
		biss(0, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
		biss(0, 1).Angle = 180
		biss(1, 1) = New BlockImage()
		biss(1, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna1
		biss(1, 1).Angle = 90
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
		Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
		'S字
		Dim cip As CourseIcon
		' biss(0, 1) is one column of two rows, so the two NormalAna2 cells stack at (0, 0) and
		' (0, 1), turned 270 and 90.
		Dim biss(0, 1) As BlockImage
		cip = New CourseIcon()
		biss(0, 0) = New BlockImage()
		biss(0, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
		biss(0, 0).Angle = 270
		biss(0, 1) = New BlockImage()
		biss(0, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
		biss(0, 1).Angle = 90
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
		Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
		'穴
		Dim cip As CourseIcon
		Dim biss(0, 0) As BlockImage
		cip = New CourseIcon()
		biss(0, 0) = New BlockImage()
		' The type is written as the number 4, not as an enumImageType member. Button20 does the
		' same with 10, and the later combination buttons do it with -2 and with numbers from 11
		' up to 48.
		biss(0, 0).ImageType = 4
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
		Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
		'360度ターン
		Dim cip As CourseIcon
		' biss(2, 2) holds 3 x 3 = 9 cells. The corner sits at (0, 0), the rest of row 0 and
		' column 0 are NormalAna2, and the four inner cells are NormalAna0 except for NormalAna1
		' at (2, 2).
		Dim biss(2, 2) As BlockImage
		cip = New CourseIcon()
		biss(0, 0) = New BlockImage()
		biss(0, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalConer
		biss(0, 0).Angle = 0
		biss(1, 0) = New BlockImage()
		biss(1, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
		biss(1, 0).Angle = 270
		biss(2, 0) = New BlockImage()
		biss(2, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
		biss(2, 0).Angle = 270
		biss(0, 1) = New BlockImage()
		biss(0, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
		biss(0, 1).Angle = 180
		biss(1, 1) = New BlockImage()
		biss(1, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna0
		biss(1, 1).Angle = 180
		biss(2, 1) = New BlockImage()
		biss(2, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna0
		biss(2, 1).Angle = 180
		biss(0, 2) = New BlockImage()
		biss(0, 2).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
		biss(0, 2).Angle = 180
		biss(1, 2) = New BlockImage()
		biss(1, 2).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna0
		biss(1, 2).Angle = 90
		biss(2, 2) = New BlockImage()
		biss(2, 2).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna1
		biss(2, 2).Angle = 90
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
		Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
		'ショートカットコース
		Dim cip As CourseIcon
		' biss(2, 0) is three columns in a single row: NormalAna2 at 180, NormalAna0 at 0 in the
		' middle, and NormalAna2 at 0.
		Dim biss(2, 0) As BlockImage
		cip = New CourseIcon()
		biss(0, 0) = New BlockImage()
		biss(0, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
		biss(0, 0).Angle = 180
		biss(1, 0) = New BlockImage()
		biss(1, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna0
		biss(1, 0).Angle = 0
		biss(2, 0) = New BlockImage()
		biss(2, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
		biss(2, 0).Angle = 0
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
		Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	''' <summary>
	''' CInt on text that is not a number throws, and nothing here catches it, so it reaches
	''' OnThreadException. The block size falls back to 50 when neither radio button is checked.
	''' menuNew differs by falling back to 30 and passing False as the last argument.
	''' </summary>
	Private Sub MenuSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSize.Click
		Dim frmSize1 As frmSize
		' A new frmSize is made on each call and filled from Panel3 before it is shown, so the
		' dialog opens with the present width and height rather than text typed into an earlier
		' dialog.
		frmSize1 = New frmSize
		' The Integer is converted to String implicitly here.
		frmSize1.TextBox1.Text = Panel3.CourseSize.Width
		frmSize1.TextBox2.Text = Panel3.CourseSize.Height
		Dim newSize As Size
		' On Cancel nothing is parsed or applied, and only the dialog is disposed.
		If frmSize1.ShowDialog() = DialogResult.OK Then
			' Width comes from TextBox1 and Height from TextBox2, the same boxes filled from
			' Panel3 above, so OK with untouched boxes passes the current size back in.
			newSize = New Size(CInt(frmSize1.TextBox1.Text), CInt(frmSize1.TextBox2.Text))
			Dim newPartSize As Integer = 50
			' RadioButton1 maps to 30 and RadioButton2 to 50, the same mapping that menuNew uses.
			If frmSize1.RadioButton1.Checked Then
				newPartSize = 30
			ElseIf frmSize1.RadioButton2.Checked Then
				newPartSize = 50
			End If

			Panel3.SetCourseSize(newSize, newPartSize, True)
            ' The labels are read back from Panel3 after SetCourseSize rather than taken from
            ' newSize and newPartSize, so they show whatever the panel holds once the call
            ' returns.
            Me.Label2.Text = Panel3.CourseSize.Width.ToString + " x " + Panel3.CourseSize.Height.ToString + "(cm)"
            Me.Label4.Text = Panel3.CourseBlockSize.ToString + "(cm)"
        End If
        ' A form shown with ShowDialog is hidden, not disposed, when it closes. Its text boxes and
        ' radio buttons can therefore still be read above, and Dispose has to be called here.
        frmSize1.Dispose()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        '名前を付けて保存
        With SaveFileDialog1
            ' SaveFileDialog1 is shared with the .gif export, so each of the two handlers sets its
            ' own Filter and Title before showing it. Without these lines the dialog would keep
            ' whichever filter was set last.
            .Filter = "コースファイル(*.cur)|*.cur"
            .Title = "保存するファイル名を決めて実行してください。"

            If .ShowDialog() = DialogResult.OK And .FileName.Length > 0 Then
                ' The check is case-sensitive, so a name ending in ".CUR" is skipped without a
                ' message.
                If .FileName.Substring(.FileName.Length - 4, 4) = ".cur" Then
                    ' The second argument drops the extension, so C:\tracks\oval.cur gives
                    ' C:\tracks\oval.
                    Panel3.CourseSave(.FileName, .FileName.Substring(0, .FileName.Length - 4))
                    ' The title is changed only after CourseSave returns, so a save that throws
                    ' keeps the previous title.
                    Me.Text = "Mini-Z ウレタンレイアウト" + "[" + .FileName + "]"
                End If
            End If
        End With
    End Sub

	Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
		'開く
		With OpenFileDialog1
			' Each of the two filter entries has its own branch below.
			.Filter = "コースファイル(*.cur)|*.cur|コース画像(*.png)|*.png"
			.Title = "開くファイルを選択して開いてください。"

			If .ShowDialog() = DialogResult.OK And .FileName.Length > 0 Then
				' As with saving, only an exact lower-case extension is accepted, and other names
				' are ignored without a message.
				If .FileName.Substring(.FileName.Length - 4, 4) = ".cur" Then
					Panel3.CourseLoad(.FileName)
                    Me.Label2.Text = Panel3.CourseSize.Width.ToString + " x " + Panel3.CourseSize.Height.ToString + "(cm)"
                    Me.Label4.Text = Panel3.CourseBlockSize.ToString + "(cm)"
                    Me.Text = "Mini-Z ウレタンレイアウト" + "[" + .FileName + "]"
                ElseIf .FileName.Substring(.FileName.Length - 4, 4) = ".png" Then
                    Dim ls As String
                    ' For a picked image, the .cur file with the same base name is loaded instead,
                    ' so oval.png opens oval.cur. The PNG itself is never read, but its path goes
                    ' into the title.
                    ls = .FileName.Substring(0, .FileName.Length - 4)
                    Panel3.CourseLoad(ls + ".cur")
                    Me.Label2.Text = Panel3.CourseSize.Width.ToString + " x " + Panel3.CourseSize.Height.ToString + "(cm)"
                    Me.Label4.Text = Panel3.CourseBlockSize.ToString + "(cm)"
                    Me.Text = "Mini-Z ウレタンレイアウト" + "[" + .FileName + "]"
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Closing the form that Main passed to Application.Run ends the message loop, so the program
    ''' exits after this.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        '終了
        Me.Close()
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        '簡易スロットコーナー２
        Dim cip As CourseIcon
        ' Four columns by two rows. The left half is the block from Button5, and the right half
        ' uses the same three kinds with its corner at (3, 0) turned 90. Cells are assigned out of
        ' column order, with (3, 0) before (2, 0); the order does not matter because each cell is
        ' set once before the array is handed to Panel3.
        Dim biss(3, 1) As BlockImage
        cip = New CourseIcon()
        biss(0, 0) = New BlockImage()
        biss(0, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalConer
        biss(0, 0).Angle = 0
        biss(1, 0) = New BlockImage()
        biss(1, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(1, 0).Angle = 270
        biss(0, 1) = New BlockImage()
        biss(0, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(0, 1).Angle = 180
        biss(1, 1) = New BlockImage()
        biss(1, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna1
        biss(1, 1).Angle = 90
        biss(3, 0) = New BlockImage()
        biss(3, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalConer
        biss(3, 0).Angle = 90
        biss(2, 0) = New BlockImage()
        biss(2, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(2, 0).Angle = 270
        biss(3, 1) = New BlockImage()
        biss(3, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(3, 1).Angle = 0
        biss(2, 1) = New BlockImage()
        biss(2, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna1
        biss(2, 1).Angle = 180
        cip.BlockImages = biss
        Panel3.CourseIcon = cip
        Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        '簡易スロットコース１
        Dim cip As CourseIcon
        ' 3 x 4 cells with NormalConer in three places: (0, 0) at 0, (2, 2) at 90 and (0, 3) at
        ' 270. Every other cell is NormalAna1 or NormalAna2.
        Dim biss(2, 3) As BlockImage
        cip = New CourseIcon()
        biss(0, 0) = New BlockImage()
        biss(0, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalConer
        biss(0, 0).Angle = 0
        biss(1, 0) = New BlockImage()
        biss(1, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(1, 0).Angle = 270
        biss(2, 0) = New BlockImage()
        biss(2, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(2, 0).Angle = 270
        biss(0, 1) = New BlockImage()
        biss(0, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(0, 1).Angle = 180
        biss(1, 1) = New BlockImage()
        biss(1, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna1
        biss(1, 1).Angle = 90
        biss(2, 1) = New BlockImage()
        biss(2, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(2, 1).Angle = 90
        biss(0, 2) = New BlockImage()
        biss(0, 2).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(0, 2).Angle = 180
        biss(1, 2) = New BlockImage()
        biss(1, 2).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna1
        biss(1, 2).Angle = 0
        biss(2, 2) = New BlockImage()
        biss(2, 2).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalConer
        biss(2, 2).Angle = 90
        biss(0, 3) = New BlockImage()
        biss(0, 3).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalConer
        biss(0, 3).Angle = 270
        biss(1, 3) = New BlockImage()
        biss(1, 3).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna1
        biss(1, 3).Angle = 180
        biss(2, 3) = New BlockImage()
        biss(2, 3).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(2, 3).Angle = 0
        cip.BlockImages = biss
        Panel3.CourseIcon = cip
        Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        ' Button17 is hidden in the designer, so this runs only if it is made visible.
        Panel3.DebugPrint()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        '簡易スロットコース２
        Dim cip As CourseIcon
        ' Also 3 x 4, with NormalConer at (2, 0) turned 90, (0, 2) turned 0 and (2, 3) turned 180.
        ' NormalAna1 fills the middle column from row 1 to row 3.
        Dim biss(2, 3) As BlockImage
        cip = New CourseIcon()
        biss(0, 0) = New BlockImage()
        biss(0, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(0, 0).Angle = 270
        biss(1, 0) = New BlockImage()
        biss(1, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(1, 0).Angle = 270
        biss(2, 0) = New BlockImage()
        biss(2, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalConer
        biss(2, 0).Angle = 90
        biss(0, 1) = New BlockImage()
        biss(0, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(0, 1).Angle = 90
        biss(1, 1) = New BlockImage()
        biss(1, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna1
        biss(1, 1).Angle = 180
        biss(2, 1) = New BlockImage()
        biss(2, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(2, 1).Angle = 0
        biss(0, 2) = New BlockImage()
        biss(0, 2).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalConer
        biss(0, 2).Angle = 0
        biss(1, 2) = New BlockImage()
        biss(1, 2).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna1
        biss(1, 2).Angle = 270
        biss(2, 2) = New BlockImage()
        biss(2, 2).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(2, 2).Angle = 0
        biss(0, 3) = New BlockImage()
        biss(0, 3).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(0, 3).Angle = 180
        biss(1, 3) = New BlockImage()
        biss(1, 3).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna1
        biss(1, 3).Angle = 90
        biss(2, 3) = New BlockImage()
        biss(2, 3).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalConer
        biss(2, 3).Angle = 180
        cip.BlockImages = biss
        Panel3.CourseIcon = cip
        Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        '簡易スロットコース３
        Dim cip As CourseIcon
        ' biss(3, 3) holds 16 cells. NormalConer appears four times, at (0, 0), (3, 0), (1, 3) and
        ' (2, 3), each with a different angle: 0, 90, 180 and 270.
        Dim biss(3, 3) As BlockImage
        cip = New CourseIcon()
        biss(0, 0) = New BlockImage()
        biss(0, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalConer
        biss(0, 0).Angle = 0
        biss(1, 0) = New BlockImage()
        biss(1, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(1, 0).Angle = 270
        biss(2, 0) = New BlockImage()
        biss(2, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(2, 0).Angle = 270
        biss(3, 0) = New BlockImage()
        biss(3, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalConer
        biss(3, 0).Angle = 90
        biss(0, 1) = New BlockImage()
        biss(0, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(0, 1).Angle = 180
        biss(1, 1) = New BlockImage()
        biss(1, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna1
        biss(1, 1).Angle = 90
        biss(2, 1) = New BlockImage()
        biss(2, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna1
        biss(2, 1).Angle = 180
        biss(3, 1) = New BlockImage()
        biss(3, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(3, 1).Angle = 0
        biss(0, 2) = New BlockImage()
        biss(0, 2).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna1
        biss(0, 2).Angle = 270
        biss(1, 2) = New BlockImage()
        biss(1, 2).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(1, 2).Angle = 0
        biss(2, 2) = New BlockImage()
        biss(2, 2).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(2, 2).Angle = 180
        biss(3, 2) = New BlockImage()
        biss(3, 2).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna1
        biss(3, 2).Angle = 0
        biss(0, 3) = New BlockImage()
        biss(0, 3).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(0, 3).Angle = 90
        biss(1, 3) = New BlockImage()
        biss(1, 3).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalConer
        biss(1, 3).Angle = 180
        biss(2, 3) = New BlockImage()
        biss(2, 3).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalConer
        biss(2, 3).Angle = 270
        biss(3, 3) = New BlockImage()
        biss(3, 3).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
        biss(3, 3).Angle = 90
        cip.BlockImages = biss
        Panel3.CourseIcon = cip
        Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
    End Sub

    ''' <summary>
    ''' Raised by Panel3 when the placed parts change. If counting throws, the Catch leaves any
    ''' label not yet updated at its previous value.
    ''' </summary>
    Private Sub Panel3_OnChangeCourseParts() Handles Panel3.OnChangeCourseParts
        Dim lcp As CourseParts

        Try
            ' The counts are fetched again in full on each change, so the labels do not depend on
            ' how many parts the last edit touched.
            lcp = Panel3.GetPartCount()

            ' Each count is assigned straight to Text and converted to a string implicitly, so a
            ' count of 12 shows as 12 with no unit.
            lblAna0Count.Text = lcp.Ana0Count
            lblAna1Count.Text = lcp.Ana1Count
            lblAna1B1Count.Text = lcp.Ana1B1Count
            lblAna1B2Count.Text = lcp.Ana1B2Count
            lblAna2Count.Text = lcp.Ana2Count
            lblConerCount.Text = lcp.ConerCount
            lblConerBCount.Text = lcp.ConerBCount
        Catch e As Exception

        End Try

    End Sub

    ''' <summary>
    ''' TextChanged fires on each keystroke, so typing 150 sets the zoom to 1, then 15, then 150.
    ''' Text that CInt cannot convert is dropped by the empty Catch, and empty text is skipped.
    ''' </summary>
    Private Sub cmbZoom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbZoom.TextChanged
        Try
            Dim ls As String
            ls = cmbZoom.Text
            If ls.Length > 0 Then
                ' CInt also accepts decimal text and rounds half to even, so "12.5" gives 12 and
                ' "13.5" gives 14. No range check is made here, so 0 or a negative number is
                ' passed to ScreenZoom as typed.
                Panel3.ScreenZoom = CInt(ls)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' All page drawing is done by Panel3, and this handler only passes the event on.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Panel3.PrintPage(sender, e)
    End Sub

    ''' <summary>
    ''' Assigning the document lets the printer chosen in the dialog apply to PrintDocument1 before
    ''' Print runs.
    ''' </summary>
    Private Sub MenuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuPrint.Click
        Dim lpd As New PrintDialog
        lpd.Document = PrintDocument1
        If lpd.ShowDialog() = DialogResult.OK Then
            ' Print raises PrintPage once per page, and further pages follow only while the
            ' handler sets HasMorePages to True. Cancel prints nothing.
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' Only the mode changes. CourseIcon keeps the last part chosen, and any part button
        ' switches back to SET_PART.
        Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SELECT_PART
    End Sub

    ''' <summary>
    ''' Only a name ending in exactly ".gif" is written, and any other ending is ignored without a
    ''' message.
    ''' </summary>
    Private Sub numSaveBmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSaveBmp.Click
        '名前を付けて保存
        With SaveFileDialog1
            .Filter = "コース画像ファイル(*.gif)|*.gif"
            .Title = "保存する画像ファイル名を決めて実行してください。"

            If .ShowDialog() = DialogResult.OK And .FileName.Length > 0 Then
                If .FileName.Substring(.FileName.Length - 4, 4) = ".gif" Then
                    ' The extension checked above and the ImageFormat.Gif passed here go together,
                    ' so the file written is in the format its name shows.
                    Panel3.CourseSaveBmp(.FileName, Imaging.ImageFormat.Gif)
                End If
            End If
        End With
    End Sub

    Private Sub menuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuNew.Click
        'サイズ設定して新規作成を行うよ
        Dim frmSize1 As frmSize
        ' As in MenuSize, a fresh dialog is filled from the current course on each call.
        frmSize1 = New frmSize
        frmSize1.TextBox1.Text = Panel3.CourseSize.Width
        frmSize1.TextBox2.Text = Panel3.CourseSize.Height
        Dim newSize As Size
        If frmSize1.ShowDialog() = DialogResult.OK Then
            ' CInt runs before SetCourseSize, so text that is not a number throws here, before any
            ' change reaches Panel3.
            newSize = New Size(CInt(frmSize1.TextBox1.Text), CInt(frmSize1.TextBox2.Text))
            Dim newPartSize As Integer = 30
            If frmSize1.RadioButton1.Checked Then
                newPartSize = 30
            ElseIf frmSize1.RadioButton2.Checked Then
                newPartSize = 50
            End If

            Panel3.SetCourseSize(newSize, newPartSize, False)
            Me.Label2.Text = Panel3.CourseSize.Width.ToString + " x " + Panel3.CourseSize.Height.ToString + "(cm)"
            Me.Label4.Text = Panel3.CourseBlockSize.ToString + "(cm)"
        End If
        ' Disposed on OK and Cancel alike, as in MenuSize.
        frmSize1.Dispose()
    End Sub

	''' <summary>
	''' Types 5 to 8 are used only by this button and the next one.
	''' </summary>
	Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
		'新簡易コース１
		Dim cip As CourseIcon
		' 2 x 2 with every Angle at 0. It differs from Button19 only at (1, 1), which holds
		' BonusConerB here and BonusConerAB there.
		Dim biss(1, 1) As BlockImage
		cip = New CourseIcon()
		biss(0, 0) = New BlockImage()
		biss(0, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna0
		biss(0, 0).Angle = 0
		biss(1, 0) = New BlockImage()
		biss(1, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.BonusAna1B2
		biss(1, 0).Angle = 0
		biss(0, 1) = New BlockImage()
		biss(0, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.BonusAna1B1
		biss(0, 1).Angle = 0
		biss(1, 1) = New BlockImage()
		biss(1, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.BonusConerB
		biss(1, 1).Angle = 0
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
		Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
		'新簡易コース２
		Dim cip As CourseIcon
		Dim biss(1, 1) As BlockImage
		cip = New CourseIcon()
		biss(0, 0) = New BlockImage()
		biss(0, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna0
		biss(0, 0).Angle = 0
		biss(1, 0) = New BlockImage()
		biss(1, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.BonusAna1B2
		biss(1, 0).Angle = 0
		biss(0, 1) = New BlockImage()
		biss(0, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.BonusAna1B1
		biss(0, 1).Angle = 0
		biss(1, 1) = New BlockImage()
		biss(1, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.BonusConerAB
		biss(1, 1).Angle = 0
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
		Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
		'S2字
		Dim cip As CourseIcon
		' 3 x 2 with NormalConer at opposite corners, (0, 0) at 0 and (2, 1) at 180, and
		' NormalAna1 in both cells of column 1.
		Dim biss(2, 1) As BlockImage
		cip = New CourseIcon()
		biss(0, 0) = New BlockImage()
		biss(0, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalConer
		biss(0, 0).Angle = 0
		biss(1, 0) = New BlockImage()
		biss(1, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna1
		biss(1, 0).Angle = 270
		biss(2, 0) = New BlockImage()
		biss(2, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna0
		biss(2, 0).Angle = 270
		biss(0, 1) = New BlockImage()
		biss(0, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
		biss(0, 1).Angle = 180
		biss(1, 1) = New BlockImage()
		biss(1, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna1
		biss(1, 1).Angle = 90
		biss(2, 1) = New BlockImage()
		biss(2, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalConer
		biss(2, 1).Angle = 180
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
		Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
		'S3字
		Dim cip As CourseIcon
		' Same 3 x 2 shape as Button13, but the corners move to (0, 1) at 270 and (2, 0) at 90.
		' Column 1 again holds two NormalAna1 cells.
		Dim biss(2, 1) As BlockImage
		cip = New CourseIcon()
		biss(0, 0) = New BlockImage()
		biss(0, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
		biss(0, 0).Angle = 180
		biss(0, 1) = New BlockImage()
		biss(0, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalConer
		biss(0, 1).Angle = 270
		biss(1, 0) = New BlockImage()
		biss(1, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna1
		biss(1, 0).Angle = 0
		biss(1, 1) = New BlockImage()
		biss(1, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna1
		biss(1, 1).Angle = 180
		biss(2, 0) = New BlockImage()
		biss(2, 0).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalConer
		biss(2, 0).Angle = 90
		biss(2, 1) = New BlockImage()
		biss(2, 1).ImageType = MiniZ_Layout.LayoutControl.enumImageType.NormalAna2
		biss(2, 1).Angle = 0
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
		Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	''' <summary>
	''' Unlike the other save commands, any file name is accepted here without checking its
	''' extension.
	''' </summary>
	Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
		'名前を付けて保存
		With SaveFileDialog2
			.Filter = "エクスポート(*.mlay)|*.mlay"
			.Title = "保存するファイル名を決めて実行してください。"

			If .ShowDialog() = DialogResult.OK And .FileName.Length > 0 Then
				' The path goes to CourseSaveXml as chosen, and the window title is left alone,
				' unlike the .cur save.
				Panel3.CourseSaveXml(.FileName)
			End If
		End With
	End Sub

	Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
		'消しゴム
        Dim cip As CourseIcon
		Dim biss(0, 0) As BlockImage
		cip = New CourseIcon()
		biss(0, 0) = New BlockImage()
		' The type is the bare number 10, written in the same way as the 4 in Button9.
		biss(0, 0).ImageType = 10
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
        Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	''' <summary>
	''' Replaces the designer title with the program name and assembly version. Opening or saving a
	''' course later overwrites it with the file path.
	''' </summary>
	Private Sub frmLauout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		'タイトル渡す。
		Dim ass As System.Reflection.Assembly
		Dim vs As Version
		ass = System.Reflection.Assembly.GetExecutingAssembly()
        ' GetName().Version is the assembly version, and Version.ToString joins its parts with
        ' dots after " Ver.".
        vs = ass.GetName().Version
		Me.Text = "MiniZ-Layout2" + " Ver." + vs.ToString
	End Sub

	''' <summary>
	''' Combinations mix -2 cells with real parts. Here (0, 0) and (2, 1) are -2, and the other four
	''' cells use types 11 and 12.
	''' </summary>
	Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
		'スタート兼ゴール不在S字１
		Dim cip As CourseIcon
		Dim biss(2, 1) As BlockImage
		cip = New CourseIcon()
		biss(0, 0) = New BlockImage()
		' Every cell of this icon, the -2 ones included, is given Angle 0.
		biss(0, 0).ImageType = -2
		biss(0, 0).Angle = 0
		biss(0, 1) = New BlockImage()
		biss(0, 1).ImageType = 11
		biss(0, 1).Angle = 0
		biss(1, 0) = New BlockImage()
		biss(1, 0).ImageType = 11
		biss(1, 0).Angle = 0
		biss(1, 1) = New BlockImage()
		biss(1, 1).ImageType = 12
		biss(1, 1).Angle = 0
		biss(2, 0) = New BlockImage()
		biss(2, 0).ImageType = 12
		biss(2, 0).Angle = 0
		biss(2, 1) = New BlockImage()
		biss(2, 1).ImageType = -2
		biss(2, 1).Angle = 0
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
        Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
		'S2字不在
		Dim cip As CourseIcon
		Dim biss(3, 1) As BlockImage
		cip = New CourseIcon()
		biss(0, 0) = New BlockImage()
		' 4 x 2 with -2 at the opposite corners (0, 0) and (3, 1), and type 13 on the inner pair
		' (1, 1) and (2, 0). Type 12 fills the rest, turned 180 in the left two columns and 0 in
		' the right two.
		biss(0, 0).ImageType = -2
		biss(0, 0).Angle = 0
		biss(0, 1) = New BlockImage()
		biss(0, 1).ImageType = 12
		biss(0, 1).Angle = 180
		biss(1, 0) = New BlockImage()
		biss(1, 0).ImageType = 12
		biss(1, 0).Angle = 180
		biss(1, 1) = New BlockImage()
		biss(1, 1).ImageType = 13
		biss(1, 1).Angle = 0
		biss(2, 0) = New BlockImage()
		biss(2, 0).ImageType = 13
		biss(2, 0).Angle = 0
		biss(2, 1) = New BlockImage()
		biss(2, 1).ImageType = 12
		biss(2, 1).Angle = 0
		biss(3, 0) = New BlockImage()
		biss(3, 0).ImageType = 12
		biss(3, 0).Angle = 0
		biss(3, 1) = New BlockImage()
		biss(3, 1).ImageType = -2
		biss(3, 1).Angle = 0
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
        Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
		'S4字ナナメ0度
		Dim cip As CourseIcon
		Dim biss(0, 0) As BlockImage
		cip = New CourseIcon()
		biss(0, 0) = New BlockImage()
		' A single type 12 cell at 0. Button25 and Button24 place the same type at 90, and
		' Button24 also at 270.
		biss(0, 0).ImageType = 12
		biss(0, 0).Angle = 0
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
        Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
		'S4字ナナメ90度１
		Dim cip As CourseIcon
		Dim biss(2, 1) As BlockImage
		cip = New CourseIcon()
		' -2 sits at (0, 1) and (2, 0), the reverse corners from Button21, and each real cell is
		' turned 90.
		biss(0, 0) = New BlockImage()
		biss(0, 0).ImageType = 12
		biss(0, 0).Angle = 90
		biss(0, 1) = New BlockImage()
		biss(0, 1).ImageType = -2
		biss(0, 1).Angle = 0
		biss(1, 0) = New BlockImage()
		biss(1, 0).ImageType = 11
		biss(1, 0).Angle = 90
		biss(1, 1) = New BlockImage()
		biss(1, 1).ImageType = 12
		biss(1, 1).Angle = 90
		biss(2, 0) = New BlockImage()
		biss(2, 0).ImageType = -2
		biss(2, 0).Angle = 0
		biss(2, 1) = New BlockImage()
		biss(2, 1).ImageType = 11
		biss(2, 1).Angle = 90
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
        Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
		'S4字ナナメ90度１
		Dim cip As CourseIcon
		Dim biss(3, 1) As BlockImage
		cip = New CourseIcon()
		' 4 x 2 with -2 at (0, 1) and (3, 0). The left two columns are turned 90, and on the right
		' type 12 is at 270 and type 13 at 90.
		biss(0, 0) = New BlockImage()
		biss(0, 0).ImageType = 12
		biss(0, 0).Angle = 90
		biss(0, 1) = New BlockImage()
		biss(0, 1).ImageType = -2
		biss(0, 1).Angle = 0
		biss(1, 0) = New BlockImage()
		biss(1, 0).ImageType = 13
		biss(1, 0).Angle = 90
		biss(1, 1) = New BlockImage()
		biss(1, 1).ImageType = 12
		biss(1, 1).Angle = 90
		biss(2, 0) = New BlockImage()
		biss(2, 0).ImageType = 12
		biss(2, 0).Angle = 270
		biss(2, 1) = New BlockImage()
		biss(2, 1).ImageType = 13
		biss(2, 1).Angle = 90
		biss(3, 0) = New BlockImage()
		biss(3, 0).ImageType = -2
		biss(3, 0).Angle = 0
		biss(3, 1) = New BlockImage()
		biss(3, 1).ImageType = 12
		biss(3, 1).Angle = 270
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
        Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	''' <summary>
	''' The kit is 6 x 4 cells, and column 5 - k holds the flipped copies of column k. For example,
	''' slot 24 at (0, 3) faces slot 35 at (5, 3), because the loop in New stores the mirror of slot
	''' n in slot n + 11.
	''' </summary>
	Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
		'キット（新）
		Dim cip As CourseIcon
		Dim biss(5, 3) As BlockImage
		cip = New CourseIcon()
		' biss(5, 3) holds 6 x 4 = 24 cells, all set. Columns 0 to 2 count types upward from the
		' bottom row: column 0 holds 24, 25 and 26 from row 3 to row 1 under a -2, column 1 holds
		' 27 to 30, and column 2 holds 31 to 34.
		biss(0, 0) = New BlockImage()
		biss(0, 0).ImageType = -2
		biss(0, 0).Angle = 0
		biss(0, 1) = New BlockImage()
		biss(0, 1).ImageType = 26
		biss(0, 1).Angle = 0
		biss(0, 2) = New BlockImage()
		biss(0, 2).ImageType = 25
		biss(0, 2).Angle = 0
		biss(0, 3) = New BlockImage()
		biss(0, 3).ImageType = 24
		biss(0, 3).Angle = 0
		' Types 27, 28 and 31 to 33 come from files also used by lower slots. Their mirrored
		' copies 38, 39 and 42 to 44 are the ones used in columns 4 and 3.
		biss(1, 0) = New BlockImage()
		biss(1, 0).ImageType = 30
		biss(1, 0).Angle = 0
		biss(1, 1) = New BlockImage()
		biss(1, 1).ImageType = 29
		biss(1, 1).Angle = 0
		biss(1, 2) = New BlockImage()
		biss(1, 2).ImageType = 28
		biss(1, 2).Angle = 0
		biss(1, 3) = New BlockImage()
		biss(1, 3).ImageType = 27
		biss(1, 3).Angle = 0
		biss(2, 0) = New BlockImage()
		biss(2, 0).ImageType = 34
		biss(2, 0).Angle = 0
		biss(2, 1) = New BlockImage()
		biss(2, 1).ImageType = 33
		biss(2, 1).Angle = 0
		biss(2, 2) = New BlockImage()
		biss(2, 2).ImageType = 32
		biss(2, 2).Angle = 0
		biss(2, 3) = New BlockImage()
		biss(2, 3).ImageType = 31
		biss(2, 3).Angle = 0

		' In the right half each cell holds 11 more than the cell in the same row of column 5 - k,
		' so (2, 0) with 34 pairs with (3, 0) with 45. Both -2 cells sit in row 0, at (0, 0) and
		' (5, 0).
		biss(3, 0) = New BlockImage()
		biss(3, 0).ImageType = 45
		biss(3, 0).Angle = 0
		biss(3, 1) = New BlockImage()
		biss(3, 1).ImageType = 44
		biss(3, 1).Angle = 0
		biss(3, 2) = New BlockImage()
		biss(3, 2).ImageType = 43
		biss(3, 2).Angle = 0
		biss(3, 3) = New BlockImage()
		biss(3, 3).ImageType = 42
		biss(3, 3).Angle = 0
		biss(4, 0) = New BlockImage()
		biss(4, 0).ImageType = 41
		biss(4, 0).Angle = 0
		biss(4, 1) = New BlockImage()
		biss(4, 1).ImageType = 40
		biss(4, 1).Angle = 0
		biss(4, 2) = New BlockImage()
		biss(4, 2).ImageType = 39
		biss(4, 2).Angle = 0
		biss(4, 3) = New BlockImage()
		biss(4, 3).ImageType = 38
		biss(4, 3).Angle = 0
		biss(5, 0) = New BlockImage()
		biss(5, 0).ImageType = -2
		biss(5, 0).Angle = 0
		biss(5, 1) = New BlockImage()
		biss(5, 1).ImageType = 37
		biss(5, 1).Angle = 0
		biss(5, 2) = New BlockImage()
		biss(5, 2).ImageType = 36
		biss(5, 2).Angle = 0
		biss(5, 3) = New BlockImage()
		biss(5, 3).ImageType = 35
		biss(5, 3).Angle = 0
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
        Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

	End Sub

	''' <summary>
	''' Slots 47 and 48 are loaded last in New, after the mirrored range.
	''' </summary>
	Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
		'１０度
		Dim cip As CourseIcon
		' A single cell with the literal type 47 and Angle left at its default. Button28 does the
		' same with 48.
		Dim biss(0, 0) As BlockImage
		cip = New CourseIcon()
		biss(0, 0) = New BlockImage()
		biss(0, 0).ImageType = 47
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
        Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

	Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
		'-１０度
		Dim cip As CourseIcon
		Dim biss(0, 0) As BlockImage
		cip = New CourseIcon()
		biss(0, 0) = New BlockImage()
		biss(0, 0).ImageType = 48
		cip.BlockImages = biss
		Panel3.CourseIcon = cip
        Panel3.DrawMode = MiniZ_Layout.LayoutControl.enumMouseMode.SET_PART
	End Sub

End Class
