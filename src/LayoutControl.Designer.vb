Partial Class LayoutControl
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'LayoutControl
        '
        Me.Name = "LayoutControl"
        Me.Size = New System.Drawing.Size(808, 480)
    End Sub 'InitializeComponent

End Class
