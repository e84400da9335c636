Public Class Form4

    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The main window's caption holds name and version, authors and web address, parted by
        ' " - ", so each goes on a line of its own.
        Label1.Text = Form1.Text.Replace(" - ", vbCrLf)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
