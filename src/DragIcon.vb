''' <summary>
''' A transparent, double-buffered control that paints a grid of BlockImage cells, giving each cell
''' an equal share of its size. Callers set either one cell through BlockImage, which wraps it in a
''' 1x1 grid, or a whole grid through BlockImages. OnPaint reads that shared array on every paint.
''' </summary>
Public Class DragIcon

	Public Sub New()
		MyBase.New()

		SetStyle(ControlStyles.UserPaint, True)
		SetStyle(ControlStyles.AllPaintingInWmPaint, True)
		SetStyle(ControlStyles.DoubleBuffer, True)
		SetStyle(ControlStyles.SupportsTransparentBackColor, True)
		' Alpha 0 makes the background fully transparent, which SupportsTransparentBackColor
		' permits.
		BackColor = Color.FromArgb(0, 255, 255, 255)

		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	Protected Overrides Sub OnCreateControl()
		MyBase.OnCreateControl()
	End Sub

	Private _blockImage(,) As BlockImage
	WriteOnly Property BlockImage() As BlockImage
		Set(ByVal bi As BlockImage)
			Dim bis(0, 0) As BlockImage
			bis(0, 0) = bi
			_blockImage = bis
		End Set
	End Property

	Property BlockImages() As BlockImage(,)
		Get
			Return _blockImage
		End Get
		Set(ByVal bis(,) As BlockImage)
			_blockImage = bis
		End Set
	End Property

	Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
		Dim gr As Graphics = e.Graphics

		If _blockImage Is Nothing Then Return
		Dim iWidth As Integer = _blockImage.GetLength(0)
		Dim iHeight As Integer = _blockImage.GetLength(1)

		' CInt rounds the cell size, so a width of 100 split over 3 columns gives 33-pixel cells
		' and leaves 1 pixel unpainted.
		Dim dx As Integer = CInt(Width / iWidth)
		Dim dy As Integer = CInt(Height / iHeight)

		For ix As Integer = 0 To iWidth - 1
			For iy As Integer = 0 To iHeight - 1
				If Not (_blockImage(ix, iy).Image Is Nothing) Then
					Dim img As Image
					' The image is cloned so that RotateFlip leaves the stored image unchanged.
					img = CType(_blockImage(ix, iy).Image.Clone(), Image)
					' Any angle other than 90, 180 or 270 is drawn unrotated.
					If _blockImage(ix, iy).Angle = 90 Then
						img.RotateFlip(RotateFlipType.Rotate90FlipNone)
					ElseIf _blockImage(ix, iy).Angle = 180 Then
						img.RotateFlip(RotateFlipType.Rotate180FlipNone)
					ElseIf _blockImage(ix, iy).Angle = 270 Then
						img.RotateFlip(RotateFlipType.Rotate270FlipNone)
					End If
					gr.DrawImage(img, ix * dx, iy * dy, dx, dy)
					img.Dispose()
				ElseIf _blockImage(ix, iy).ImageType = LayoutControl.enumImageType.OFF Then
					gr.FillRectangle(Brushes.White, ix * dx, iy * dy, dx, dy)
				End If
			Next iy
		Next ix
	End Sub
End Class
