' Plots logged contacts as small coloured dots on the form, either by band or by mode. The band
' handlers walk the shared GlobalVariables arrays (band, Longit, Latit) from index 1 to QSOCount
' and use the stored positions as pixels. The mode handler instead re-reads the log file named in
' Label2, parses each line's LAT and LNG fields and converts degrees to pixels itself. All dots
' are drawn straight onto the form through CreateGraphics, so they last only until the form
' repaints, and the clear handler relies on that to erase them. Abs, used in the latitude mapping,
' comes from the System.Math import.
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws every contact whose band is "80M" in green, with the same per-record steps that the
    ''' other single-band handlers repeat with their own band string and colour.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Dim t As Integer

        ' Indices run from 1 to QSOCount inclusive, so slot 0 of each array is never read. A
        ' QSOCount of 0 skips the loop and only refreshes the label.
        For t = 1 To GlobalVariables.QSOCount
            If GlobalVariables.band(t) = "80M" Then
                Dim g As Graphics
                Dim pen1 As New Pen(Color.Green, 3)
                ' The Graphics from CreateGraphics paints on the live client area with no backing
                ' copy, so a repaint or Invalidate wipes these dots. A new pen and Graphics are
                ' made and disposed for each matching contact.
                g = Me.CreateGraphics()
                Dim rect1 As Rectangle
                ' Longit and Latit are used here as pixel positions with no scaling, unlike the
                ' mode handler below, which converts degrees itself.
                rect1.X = GlobalVariables.Longit(t)
                rect1.Y = GlobalVariables.Latit(t)
                ' A 1x1 rectangle outlined with a 3-pixel pen leaves a dot only a few pixels
                ' across.
                rect1.Width = 1
                rect1.Height = 1
                g.DrawEllipse(pen1, rect1)
                g.Dispose()
                pen1.Dispose()
            End If
        Next
        ' The label shows the totals for the whole log, not how many dots this band drew.
        Label1.Text = "Number of QSOs: " & GlobalVariables.QSOCount & " - Number of Confirmed QSOs: " & GlobalVariables.QSLCount

    End Sub

    ''' <summary>
    ''' Erases every plotted dot by forcing a full repaint, which removes anything drawn through
    ''' CreateGraphics, and blanks the three detail labels.
    ''' </summary>
    Private Sub ClearMapToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ClearMapToolStripMenuItem.Click
        Me.Invalidate()
        Label1.Text = "Number of QSOs: " & GlobalVariables.QSOCount & " - Confirmed QSOs: " & GlobalVariables.QSLCount
        Label10.Text = ""
        Label11.Text = ""
        Label12.Text = ""
        ' The menu item turns itself off after clearing. Nothing in these handlers turns it back
        ' on.
        Me.ClearMapToolStripMenuItem.Enabled = False
    End Sub


    ''' <summary>
    ''' Same steps as the 80M handler, for "160M" in red.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Dim t As Integer
        For t = 1 To GlobalVariables.QSOCount
            If GlobalVariables.band(t) = "160M" Then
                Dim g As Graphics
                Dim pen1 As New Pen(Color.Red, 3)
                g = Me.CreateGraphics()
                Dim rect1 As Rectangle
                rect1.X = GlobalVariables.Longit(t)
                rect1.Y = GlobalVariables.Latit(t)
                rect1.Width = 1
                rect1.Height = 1
                g.DrawEllipse(pen1, rect1)
                g.Dispose()
                pen1.Dispose()
            End If
        Next
        Label1.Text = "Number of QSOs: " & GlobalVariables.QSOCount & " - Number of Confirmed QSOs: " & GlobalVariables.QSLCount

    End Sub

    ''' <summary>
    ''' Same steps as the 80M handler, for "60M" in black.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem4.Click
        Dim t As Integer
        For t = 1 To GlobalVariables.QSOCount
            If GlobalVariables.band(t) = "60M" Then
                Dim g As Graphics
                Dim pen1 As New Pen(Color.Black, 3)
                g = Me.CreateGraphics()
                Dim rect1 As Rectangle
                rect1.X = GlobalVariables.Longit(t)
                rect1.Y = GlobalVariables.Latit(t)
                rect1.Width = 1
                rect1.Height = 1
                g.DrawEllipse(pen1, rect1)
                g.Dispose()
                pen1.Dispose()
            End If
        Next
        Label1.Text = "Number of QSOs: " & GlobalVariables.QSOCount & " - Number of Confirmed QSOs: " & GlobalVariables.QSLCount
    End Sub

    ''' <summary>
    ''' Same steps as the 80M handler, for "40M" in blue.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem5.Click
        Dim t As Integer
        For t = 1 To GlobalVariables.QSOCount
            If GlobalVariables.band(t) = "40M" Then
                Dim g As Graphics
                Dim pen1 As New Pen(Color.Blue, 3)
                g = Me.CreateGraphics()
                Dim rect1 As Rectangle
                rect1.X = GlobalVariables.Longit(t)
                rect1.Y = GlobalVariables.Latit(t)
                rect1.Width = 1
                rect1.Height = 1
                g.DrawEllipse(pen1, rect1)
                g.Dispose()
                pen1.Dispose()
            End If
        Next
        Label1.Text = "Number of QSOs: " & GlobalVariables.QSOCount & " - Number of Confirmed QSOs: " & GlobalVariables.QSLCount
    End Sub

    ''' <summary>
    ''' Same steps as the 80M handler, for "30M" in brown.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem6.Click
        Dim t As Integer
        For t = 1 To GlobalVariables.QSOCount
            If GlobalVariables.band(t) = "30M" Then
                Dim g As Graphics
                Dim pen1 As New Pen(Color.Brown, 3)
                g = Me.CreateGraphics()
                Dim rect1 As Rectangle
                rect1.X = GlobalVariables.Longit(t)
                rect1.Y = GlobalVariables.Latit(t)
                rect1.Width = 1
                rect1.Height = 1
                g.DrawEllipse(pen1, rect1)
                g.Dispose()
                pen1.Dispose()
            End If
        Next
        Label1.Text = "Number of QSOs: " & GlobalVariables.QSOCount & " - Number of Confirmed QSOs: " & GlobalVariables.QSLCount
    End Sub

    ''' <summary>
    ''' Same steps as the 80M handler, for "20M" in fuchsia.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem7.Click
        Dim t As Integer
        For t = 1 To GlobalVariables.QSOCount
            If GlobalVariables.band(t) = "20M" Then
                Dim g As Graphics
                Dim pen1 As New Pen(Color.Fuchsia, 3)
                g = Me.CreateGraphics()
                Dim rect1 As Rectangle
                rect1.X = GlobalVariables.Longit(t)
                rect1.Y = GlobalVariables.Latit(t)
                rect1.Width = 1
                rect1.Height = 1
                g.DrawEllipse(pen1, rect1)
                g.Dispose()
                pen1.Dispose()
            End If
        Next
        Label1.Text = "Number of QSOs: " & GlobalVariables.QSOCount & " - Number of Confirmed QSOs: " & GlobalVariables.QSLCount
    End Sub

    ''' <summary>
    ''' Same steps as the 80M handler, for "17M" in lime.
    ''' </summary>
    Private Sub MToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MToolStripMenuItem.Click
        Dim t As Integer
        For t = 1 To GlobalVariables.QSOCount
            If GlobalVariables.band(t) = "17M" Then
                Dim g As Graphics
                Dim pen1 As New Pen(Color.Lime, 3)
                g = Me.CreateGraphics()
                Dim rect1 As Rectangle
                rect1.X = GlobalVariables.Longit(t)
                rect1.Y = GlobalVariables.Latit(t)
                rect1.Width = 1
                rect1.Height = 1
                g.DrawEllipse(pen1, rect1)
                g.Dispose()
                pen1.Dispose()
            End If
        Next
        Label1.Text = "Number of QSOs: " & GlobalVariables.QSOCount & " - Number of Confirmed QSOs: " & GlobalVariables.QSLCount
    End Sub

    ''' <summary>
    ''' Same steps as the 80M handler, for "15M" in medium purple.
    ''' </summary>
    Private Sub MToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles MToolStripMenuItem1.Click
        Dim t As Integer
        For t = 1 To GlobalVariables.QSOCount
            If GlobalVariables.band(t) = "15M" Then
                Dim g As Graphics
                Dim pen1 As New Pen(Color.MediumPurple, 3)
                g = Me.CreateGraphics()
                Dim rect1 As Rectangle
                rect1.X = GlobalVariables.Longit(t)
                rect1.Y = GlobalVariables.Latit(t)
                rect1.Width = 1
                rect1.Height = 1
                g.DrawEllipse(pen1, rect1)
                g.Dispose()
                pen1.Dispose()
            End If
        Next
        Label1.Text = "Number of QSOs: " & GlobalVariables.QSOCount & " - Number of Confirmed QSOs: " & GlobalVariables.QSLCount
    End Sub

    ''' <summary>
    ''' Same steps as the 80M handler, for "12M" in hot pink.
    ''' </summary>
    Private Sub MToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles MToolStripMenuItem2.Click
        Dim t As Integer
        For t = 1 To GlobalVariables.QSOCount
            If GlobalVariables.band(t) = "12M" Then
                Dim g As Graphics
                Dim pen1 As New Pen(Color.HotPink, 3)
                g = Me.CreateGraphics()
                Dim rect1 As Rectangle
                rect1.X = GlobalVariables.Longit(t)
                rect1.Y = GlobalVariables.Latit(t)
                rect1.Width = 1
                rect1.Height = 1
                g.DrawEllipse(pen1, rect1)
                g.Dispose()
                pen1.Dispose()
            End If
        Next
        Label1.Text = "Number of QSOs: " & GlobalVariables.QSOCount & " - Number of Confirmed QSOs: " & GlobalVariables.QSLCount

    End Sub

    ''' <summary>
    ''' Same steps as the 80M handler, for "10M" in light green.
    ''' </summary>
    Private Sub MToolStripMenuItem3_Click(sender As System.Object, e As System.EventArgs) Handles MToolStripMenuItem3.Click
        Dim t As Integer
        For t = 1 To GlobalVariables.QSOCount
            If GlobalVariables.band(t) = "10M" Then
                Dim g As Graphics
                Dim pen1 As New Pen(Color.LightGreen, 3)
                g = Me.CreateGraphics()
                Dim rect1 As Rectangle
                rect1.X = GlobalVariables.Longit(t)
                rect1.Y = GlobalVariables.Latit(t)
                rect1.Width = 1
                rect1.Height = 1
                g.DrawEllipse(pen1, rect1)
                g.Dispose()
                pen1.Dispose()
            End If
        Next
        Label1.Text = "Number of QSOs: " & GlobalVariables.QSOCount & " - Number of Confirmed QSOs: " & GlobalVariables.QSLCount
    End Sub

    ''' <summary>
    ''' Same steps as the 80M handler, for "6M" in salmon.
    ''' </summary>
    Private Sub MToolStripMenuItem4_Click(sender As System.Object, e As System.EventArgs) Handles MToolStripMenuItem4.Click
        Dim t As Integer
        For t = 1 To GlobalVariables.QSOCount
            If GlobalVariables.band(t) = "6M" Then
                Dim g As Graphics
                Dim pen1 As New Pen(Color.Salmon, 3)
                g = Me.CreateGraphics()
                Dim rect1 As Rectangle
                rect1.X = GlobalVariables.Longit(t)
                rect1.Y = GlobalVariables.Latit(t)
                rect1.Width = 1
                rect1.Height = 1
                g.DrawEllipse(pen1, rect1)
                g.Dispose()
                pen1.Dispose()
            End If
        Next
        Label1.Text = "Number of QSOs: " & GlobalVariables.QSOCount & " - Number of Confirmed QSOs: " & GlobalVariables.QSLCount

    End Sub

    ''' <summary>
    ''' One handler serves three menu items, so the band to match comes from the clicked item rather
    ''' than a fixed string. sender is an Object, so reading its Text property is a late-bound call.
    ''' </summary>
    Private Sub MToolStripMenuItem5_Click(sender As System.Object, e As System.EventArgs) Handles MToolStripMenuItem5.Click, CmToolStripMenuItem.Click, CmToolStripMenuItem1.Click
        Dim t As Integer
        ' The item's text in upper case, "2M", "70CM" or "13CM", is the band string to match.
        Dim BandName As String = UCase(sender.Text)
        ' OldLace is the default, so "2M", and any text other than the two checked below, is drawn
        ' in that colour.
        Dim BandColor As Color = Color.OldLace
        If BandName = "70CM" Then BandColor = Color.Aqua
        If BandName = "13CM" Then BandColor = Color.Peru
        For t = 1 To GlobalVariables.QSOCount
            If GlobalVariables.band(t) = BandName Then
                Dim g As Graphics
                Dim pen1 As New Pen(BandColor, 3)
                g = Me.CreateGraphics()
                Dim rect1 As Rectangle
                rect1.X = GlobalVariables.Longit(t)
                rect1.Y = GlobalVariables.Latit(t)
                rect1.Width = 1
                rect1.Height = 1
                g.DrawEllipse(pen1, rect1)
                g.Dispose()
                pen1.Dispose()
            End If
        Next
        Label1.Text = "Number of QSOs: " & GlobalVariables.QSOCount & " - Number of Confirmed QSOs: " & GlobalVariables.QSLCount
    End Sub

    ''' <summary>
    ''' Reads the log named in Label2 directly rather than using GlobalVariables, so it counts only
    ''' CW lines that also carry a latitude, not the whole log. SSB and Digital take the same path
    ''' with their own mode test and colour.
    ''' </summary>
    Private Sub CWToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CWToolStripMenuItem.Click, SSBToolStripMenuItem.Click, DigitalToolStripMenuItem.Click
        ' i counts the lines actually plotted and confirmed counts those among them with a
        ' received QSL, so both start at zero for every click.
        Dim i As Integer = 0
        Dim j As Integer
        Dim cont As Integer
        Dim confirmed As Integer = 0
        Dim st As String
        Dim lon As Single
        Dim h As Integer
        Dim lat As Single
        Dim fs As Object
        Dim a As Object
        Dim FileName As Object
        Dim StringX As Object
        Dim ModeFound As Boolean
        ' DarkTurquoise is the default and covers the CW item. The two reference checks pick the
        ' SSB and Digital colours.
        Dim ModeColor As Color = Color.DarkTurquoise
        If sender Is SSBToolStripMenuItem Then ModeColor = Color.Gold
        If sender Is DigitalToolStripMenuItem Then ModeColor = Color.OrangeRed
        FileName = Label2.Text

        ' The file is opened through the late-bound Scripting.FileSystemObject COM object. A
        ' missing or empty path in Label2 makes OpenTextFile raise an error that this handler does
        ' not catch.
        fs = CreateObject("Scripting.FileSystemObject")
        a = fs.OpenTextFile(FileName, 1) 'openix file for reading (1), writing, (2) or appending (8)
        Do Until a.AtEndOfStream
            StringX = a.ReadLine
            ' h is the count passed to IndexOf below, starting at index 1. Since 1 + (Len - 1)
            ' equals the length, the search covers every character except the first.
            h = Len(StringX) - 1
            ' Digital is any mode that is none of CW, SSB, AM and FM.
            If sender Is DigitalToolStripMenuItem Then
                ' All five InStr tests must hold: the line has a MODE tag, and no value starting
                ' with CW, SSB, AM or FM appears anywhere in it.
                ModeFound = InStr(1, StringX, "MODE:", CompareMethod.Text) > 0 And InStr(1, StringX, ">CW", CompareMethod.Text) = 0 And InStr(1, StringX, ">SSB", CompareMethod.Text) = 0 And InStr(1, StringX, ">AM", CompareMethod.Text) = 0 And InStr(1, StringX, ">FM", CompareMethod.Text) = 0
            Else
                ' Matches the item's text directly after any ">", so any field whose value begins
                ' with that text counts, not only the MODE field.
                ModeFound = InStr(1, StringX, ">" & sender.Text, CompareMethod.Text) > 0
            End If
            ' With CompareMethod.Text, the mode and "LAT:" match in any letter case. Lines lacking
            ' either are skipped, but the label below is still refreshed.
            If Len(StringX) > 0 AndAlso (ModeFound And (InStr(1, StringX, "LAT:", CompareMethod.Text) > 0)) Then
                ' Tags look like "<LAT:7>45.1234". j first points at the L. After adding 4 it
                ' points at the first digit of the field length.
                j = StringX.IndexOf("LAT:", 1, h, StringComparison.OrdinalIgnoreCase)
                j = j + 4
                ' Only one- or two-digit lengths are handled. For "<LAT:7>45.1234" the character
                ' after the digit is ">", so cont = 7. For "<LAT:11>..." it is not, so the two
                ' digits give cont = 11.
                If StringX.substring(j + 1, 1) = ">" Then
                    st = StringX.substring(j, 1)
                    cont = CInt(st)
                Else
                    st = StringX.substring(j, 2)
                    cont = CInt(st)
                End If
                If StringX.substring(j + 1, 1) = ">" Then j = j + 2 Else j = j + 3 'LAT is in the first position, so we proced accordingly. "cont" now holds the length of the value for LAT, we can extract it
                ' Assigning the string to a Single converts it using the current culture, so the dot
                ' is swapped for that culture's decimal separator.
                st = StringX.substring(j, cont) : st = st.Replace(".", Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator) : lat = st

                ' The longitude field is read with the same steps. IndexOf again searches from
                ' index 1 over h characters for the tag in any case.
                j = StringX.IndexOf("LNG:", 1, h, StringComparison.OrdinalIgnoreCase)
                j = j + 4
                If StringX.substring(j + 1, 1) = ">" Then
                    st = StringX.substring(j, 1) : cont = CInt(st)
                Else
                    st = StringX.substring(j, 2) : cont = CInt(st)
                End If
                If StringX.substring(j + 1, 1) = ">" Then j = j + 2 Else j = j + 3
                st = StringX.substring(j, cont) : st = st.Replace(".", Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator) : lon = st
                ' Maps longitude to an X pixel around 399. For example, 10 gives 399 - 22.33 =
                ' 376.67, and -75 gives 399 + 167.475 = 566.475, so larger longitudes plot further
                ' left.
                lon = 399 - (lon * 2.233)
                ' Maps latitude to a Y pixel around 222. For example, 45 gives 222 - 99.9 = 122.1
                ' and -30 gives 222 + 66.6 = 288.6, and the equator gives 222.
                If lat >= 0 Then lat = 222 - (lat * 2.22)
                ' For latitudes from 0 to 90 the first branch leaves lat between 222 and 22.2,
                ' still non-negative, so this branch does not fire a second time on an
                ' already-mapped value. It only handles southern input, for example -30 becomes 30
                ' and then 288.6.
                If lat < 0 Then lat = Abs(lat) : lat = 222 + (lat * 2.22)
                ' Only the exact text "<QSL_RCVD:1>Y" counts as confirmed, in any letter case. A
                ' QSO is counted here only if it was also plotted.
                If InStr(1, StringX, "<QSL_RCVD:1>Y", CompareMethod.Text) > 0 Then confirmed = confirmed + 1
                i = i + 1
                Dim g As Graphics
                Dim pen1 As New Pen(ModeColor, 3)
                g = Me.CreateGraphics()
                Dim rect1 As Rectangle
                ' Assigning the Single coordinates to the Integer fields of the Rectangle rounds
                ' them to the nearest whole pixel, so 376.67 lands on 377.
                rect1.X = lon
                rect1.Y = lat
                rect1.Width = 1
                rect1.Height = 1
                g.DrawEllipse(pen1, rect1)
                g.Dispose()
                pen1.Dispose()
            End If
            ' Because this runs on every line read, the label shows a running count while the file
            ' is processed. It ends on the final totals, or on zeros if no line matched.
            Label1.Text = "Number of QSOs: " & i & " - Number of Confirmed QSOs: " & confirmed
        Loop
        ' Closes the text stream opened above once the end of the stream is reached.
        a.Close()

    End Sub

End Class
