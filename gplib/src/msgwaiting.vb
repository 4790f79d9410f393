''' <summary>
''' 長い処理の間に表示する待ち画面
''' </summary>
Public Class msgwaiting
    Inherits System.Windows.Forms.Form

    Public WithEvents lab_processing As System.Windows.Forms.Label

    ''' <summary>
    ''' The whole layout is built here with no designer. A label fills a fixed 360x80 dialog that
    ''' has no control box, so the user cannot close it, and it stays topmost and centred.
    ''' lab_processing is public so the code that shows the dialog can set its text.
    ''' </summary>
    Public Sub New()
        Me.lab_processing = New System.Windows.Forms.Label()
        Me.lab_processing.Dock = DockStyle.Fill
        Me.lab_processing.TextAlign = ContentAlignment.MiddleCenter
        Me.lab_processing.Font = New Font("MS UI Gothic", 12.0!)
        Me.Controls.Add(Me.lab_processing)
        Me.ClientSize = New Size(360, 80)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ControlBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.Text = "処理中"
    End Sub
End Class
