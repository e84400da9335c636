Public Class Form2

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Degrees are typed in the program's culture, north and east positive.
        If TextBox1.Text = "" Or Not IsNumeric(TextBox2.Text) Or Not IsNumeric(TextBox3.Text) Then
            MsgBox("Enter Callsign, Latitude and Longitude!")
            Exit Sub
        End If
        Dim lat As Single = TextBox2.Text
        Dim longit As Single = TextBox3.Text

        Form1.GlobalVariables.HomeCallsign = TextBox1.Text
        Form1.GlobalVariables.HomeLatCor = lat
        ' The loader walks paths in negated longitude, so east is stored negative.
        Form1.GlobalVariables.HomeLongCor = -longit
        ' Map pixels as the loader maps them: 222 - lat * 2.22 is 222 + |lat| * 2.22 south of the
        ' equator, and 399 - HomeLongCor * 2.233 is the column.
        Form1.GlobalVariables.HomeLat = 222 - lat * 2.22
        Form1.GlobalVariables.HomeLong = 399 - Form1.GlobalVariables.HomeLongCor * 2.233
        Form1.Label14.Text = TextBox1.Text
        Me.Close()
    End Sub

End Class
