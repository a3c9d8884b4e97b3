'消息泡泡：显示一条消息，不打断操作，3秒后自动关闭
Public Class MsgPopT
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Ticks once, 3000 ms after the constructor starts it; the handler stops it, so the popup
    ''' closes only once.
    ''' </summary>
    Private WithEvents Timer1 As New Timer

    Public Sub New(ByVal MsgStr As String)
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.Size = New Size(260, 110)
        Me.Text = "URMark"
        Dim Label1 As New Label
        Label1.Dock = DockStyle.Fill
        Label1.TextAlign = ContentAlignment.MiddleCenter
        Label1.Text = MsgStr
        Me.Controls.Add(Label1)
        ' The popup is shown modeless, so the constructor returns at once and the caller keeps
        ' working while the message stays on top.
        Me.Show()
        Timer1.Interval = 3000
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' The timer is stopped before closing, so the handler runs only once.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Me.Close()
    End Sub
End Class
