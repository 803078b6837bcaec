''' <summary>
''' Size dialog for 新規作成 and サイズ. The caller fills and reads TextBox1 (width in cm), TextBox2
''' (height in cm) and the part size buttons, RadioButton1 (30 cm) and RadioButton2 (50 cm).
''' </summary>
Public Class frmSize

	Public Sub New()
		MyBase.New()

		'この呼び出しは Windows フォーム デザイナーで必要です。
		InitializeComponent()
	End Sub

End Class
