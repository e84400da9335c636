' Plots logged contacts on the form and answers clicks on the plot. The Station Positions menu
' draws every path in Curves as pale dots, a band-coloured dot at each station and a turquoise
' home dot, then sets Label4 to "Y". Only after that does a mouse click look up the QSOs in
' GlobalVariables drawn near the pointer and report distance, bearing, country details and worked
' bands for the first of them. The other two handlers draw the home location and all QSOs in band
' colours. All drawing goes through CreateGraphics rather than Paint, so anything that repaints
' the form erases it.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ShowMyQTHToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Label4 and Label5 hold the home latitude and longitude as text; if either is empty,
        ' Form2 is shown instead of drawing.
        If Label4.Text = "" Or Label5.Text = "" Then
            Form2.Show()
        Else

            ' The label text converts implicitly to Single, so text that is not a number throws
            ' here.
            Dim longit As Single = Label5.Text
            Dim lat As Single = Label4.Text

            ' Maps longitude to a screen x, with larger longitudes further left: 10 gives 376.67,
            ' 0 gives 399 and -10 gives 421.33.
            longit = 399 - (longit * 2.233)

            ' Both branches work out to 222 - value * 2.22, so 10 gives 199.8, 0 gives 222 and -10
            ' gives 244.2.
            If lat >= 0 Then
                lat = 222 - (lat * 2.22)
            End If
            If lat < 0 Then
                lat = Math.Abs(lat)
                lat = 222 + (lat * 2.22)
            End If

            Dim myPen As New Pen(Color.Gold, 5)
            Dim graph As Graphics = Me.CreateGraphics()
            Dim r As New Rectangle

            ' Assigning the Single to the Integer field rounds it, so 376.67 becomes 377; the 3x3
            ' box puts the dot's corner, not its centre, at that point.
            r.X = longit
            r.Y = lat
            r.Width = 3
            r.Height = 3
            graph.DrawEllipse(myPen, r)
            graph.Dispose()
            myPen.Dispose()

        End If
    End Sub

    ''' <summary>
    ''' Looks up the QSOs plotted near the pointer and fills Label1, Label10, Label11 and Label12
    ''' with what it finds; it does nothing until StationPositionsToolStripMenuItem_Click has set
    ''' Label4 to "Y".
    ''' </summary>
    Private Sub Form1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        Dim x As Integer = e.Location.X
        Dim y As Integer = e.Location.Y

        Dim BandName1, BandName2, BandName3, BandName4, BandName5, BandName6, BandName7, BandName8, BandName9, _
            BandName10, BandName11, BandName12, BandName13 As String

        ' Calls, Latitude and Longitude collect distinct callsigns and their coordinates from
        ' index 1; k is the next slot and also the upper bound of the duplicate check.
        Dim Calls(100000) As String
        Dim Latitude(100000) As String
        Dim Longitude(100000) As String
        Dim Ex As Integer
        Dim r As Integer
        Dim n As Integer = 1
        Dim k As Integer = 1

        If Label4.Text = "Y" Then

            For n = 1 To GlobalVariables.QSOCount
                ' A QSO matches when both screen coordinates lie strictly within 2 of the click: a
                ' click at (100, 50) accepts Longit 98.5 to 101.5 and Latit 48.5 to 51.5, but not
                ' 98 or 102.
                If GlobalVariables.Latit(n) < y + 2 And GlobalVariables.Latit(n) > y - 2 And GlobalVariables.Longit(n) < x + 2 And GlobalVariables.Longit(n) > x - 2 Then
                    Ex = 0
                    For m As Integer = 1 To k
                        If Calls(m) = GlobalVariables.Callsign(n) Then
                            Ex = 1
                            Exit For
                        End If
                    Next

                    If Ex = 0 Then

                        Calls(k) = GlobalVariables.Callsign(n)
                        Latitude(k) = GlobalVariables.LatCor(n)
                        Longitude(k) = GlobalVariables.LonCor(n)
                        ' r holds the QSO index of the first station listed, whose distance and
                        ' bearing are shown, and that the country, continent, zones and worked
                        ' bands below are taken from.
                        If k = 1 Then r = n
                    End If

                    ' k grows for every matching QSO, repeated callsigns included, so k = 1 after
                    ' the loop means nothing lay under the pointer.
                    k += 1
                End If
                If n = GlobalVariables.QSOCount Then
                    Exit For
                End If
            Next

            ' With no match, the distance and detail labels are cleared so that results from an
            ' earlier click do not stay on screen.
            If k = 1 Then
                Label1.Text = "No Stations selected!"
                Label10.Text = ""
                Label11.Text = ""
                Label12.Text = ""
            End If

            If Not k = 1 Then

                ' R_E is the earth radius in km.
                Dim R_E As Object = 6371
                ' Haversine distance between home and the first listed station: a is the squared
                ' half-chord and c is the central angle in radians. The sign of DeltaLong does not
                ' matter, because only its squared sine is used.
                Dim LatRad As Double = Latitude(1) * Math.PI / 180
                Dim LatHomeRad As Double = GlobalVariables.HomeLatCor * Math.PI / 180

                Dim DeltaLat As Double = (GlobalVariables.HomeLatCor - Latitude(1)) * Math.PI / 180
                Dim DeltaLong As Double = -(GlobalVariables.HomeLongCor - Longitude(1)) * Math.PI / 180

                Dim a As Double = Math.Sin(DeltaLat / 2) * Math.Sin(DeltaLat / 2) + _
                                  Math.Cos(LatRad) * Math.Cos(LatHomeRad) * Math.Sin(DeltaLong / 2) * Math.Sin(DeltaLong / 2)

                Dim c As Double = 2 * Math.Atan2(Math.Sqrt(a), Math.Sqrt(1 - a))

                ' Converting to Integer rounds the result: stations 1 degree apart on the equator
                ' give c = 0.017453 and d = 6371 × 0.017453 = 111.19, shown as 111 km.
                Dim d As Integer = R_E * c

                Dim BearingRad As Double
                ' Initial great-circle bearing from home toward the station, with the longitude
                ' difference taken as home minus station; after conversion to degrees, Atan2
                ' yields -180 to 180.
                Dim x1 As Double = Math.Sin(-Longitude(1) * Math.PI / 180 + GlobalVariables.HomeLongCor * Math.PI / 180) * Math.Cos(Latitude(1) * Math.PI / 180)
                Dim y1 As Double = Math.Cos(GlobalVariables.HomeLatCor * Math.PI / 180) * Math.Sin(Latitude(1) * Math.PI / 180) - _
                                   Math.Sin(GlobalVariables.HomeLatCor * Math.PI / 180) * Math.Cos(Latitude(1) * Math.PI / 180) * Math.Cos(-Longitude(1) * Math.PI / 180 + GlobalVariables.HomeLongCor * Math.PI / 180)

                BearingRad = Math.Atan2(x1, y1)

                Dim Bearing As Object = BearingRad / (Math.PI / 180)
                ' Moves negative bearings into the range 0 to 360, so -30 becomes 330.
                If Bearing < 0 Then
                    Bearing = 360 + Bearing
                End If


                ' Scans the whole log for QSOs with the same DXCC number as QSO r and flags each
                ' band worked. BandName variables left unset are Nothing and concatenate as empty,
                ' so Label11 lists each band once, in this fixed order, however many QSOs used it.
                For n = 1 To GlobalVariables.QSOCount
                    If GlobalVariables.DXCCnum(n) = GlobalVariables.DXCCnum(r) And GlobalVariables.band(n) = "160M" Then
                        BandName1 = "160M "
                    End If
                    If GlobalVariables.DXCCnum(n) = GlobalVariables.DXCCnum(r) And GlobalVariables.band(n) = "80M" Then
                        BandName2 = "80M "
                    End If
                    If GlobalVariables.DXCCnum(n) = GlobalVariables.DXCCnum(r) And GlobalVariables.band(n) = "40M" Then
                        BandName3 = "40M "
                    End If
                    If GlobalVariables.DXCCnum(n) = GlobalVariables.DXCCnum(r) And GlobalVariables.band(n) = "30M" Then
                        BandName4 = "30M "
                    End If
                    If GlobalVariables.DXCCnum(n) = GlobalVariables.DXCCnum(r) And GlobalVariables.band(n) = "20M" Then
                        BandName5 = "20M "
                    End If
                    If GlobalVariables.DXCCnum(n) = GlobalVariables.DXCCnum(r) And GlobalVariables.band(n) = "17M" Then
                        BandName6 = "17M "
                    End If
                    If GlobalVariables.DXCCnum(n) = GlobalVariables.DXCCnum(r) And GlobalVariables.band(n) = "15M" Then
                        BandName7 = "15M "
                    End If
                    If GlobalVariables.DXCCnum(n) = GlobalVariables.DXCCnum(r) And GlobalVariables.band(n) = "12M" Then
                        BandName8 = "12M "
                    End If
                    If GlobalVariables.DXCCnum(n) = GlobalVariables.DXCCnum(r) And GlobalVariables.band(n) = "10M" Then
                        BandName9 = "10M "
                    End If
                    If GlobalVariables.DXCCnum(n) = GlobalVariables.DXCCnum(r) And GlobalVariables.band(n) = "6M" Then
                        BandName10 = "6M "
                    End If
                    If GlobalVariables.DXCCnum(n) = GlobalVariables.DXCCnum(r) And GlobalVariables.band(n) = "2M" Then
                        BandName11 = "2M "
                    End If
                    If GlobalVariables.DXCCnum(n) = GlobalVariables.DXCCnum(r) And GlobalVariables.band(n) = "70CM" Then
                        BandName12 = "70CM "
                    End If
                    If GlobalVariables.DXCCnum(n) = GlobalVariables.DXCCnum(r) And GlobalVariables.band(n) = "13CM" Then
                        BandName13 = "13CM "
                    End If
                Next

                ' Only the first eight callsign slots are shown, and any further entries are left
                ' out of the text.
                Label1.Text = "Some station(s) in the selected Grid: " & Calls(1) & " " & Calls(2) & " " & Calls(3) & " " & Calls(4) & " " & Calls(5) & " " & Calls(6) & " " & Calls(7) & " " & Calls(8) & " "
                Label10.Text = "Dist: " & d & "km | Bear: " & CInt(Bearing) & "deg"
                Label12.Text = "Continent: " & GlobalVariables.Cont(r) & " - CQ Zone: " & GlobalVariables.CQZ(r) & " - ITU Zone: " & GlobalVariables.ITUZ(r)
                ' Width is read after the text has changed, which puts each label's right edge at
                ' x = 800.
                Label10.Location = New Point(800 - Label10.Width, 406)
                Label11.Text = GlobalVariables.DXCCname(r) & " | Worked on: " & BandName1 & BandName2 & BandName3 & BandName4 & BandName5 & BandName6 & BandName7 & BandName8 & BandName9 & BandName10 & BandName11 & BandName12 & BandName13

                Label11.Location = New Point(800 - Label11.Width, 382)
                Label12.Location = New Point(800 - Label12.Width, 394)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Draws every QSO in log order as a band-coloured dot at its stored screen position, and the
    ''' empty inner loop only adds a delay between dots. Its colour table differs from the
    ''' station-position one for 80M (Green against DarkGreen) and 10M (LightGreen against
    ''' Chocolate).
    ''' </summary>
    Private Sub AllQSOsSlowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim a As Integer
        Dim b As Integer
        Dim StepWidth As Short
        Dim Counter As Integer

        For a = 1 To GlobalVariables.QSOCount

            For b = 1 To 10000
            Next

            Dim myPen As Pen
            Dim graph As Graphics
            Dim r As Rectangle

            ' DarkTurquoise is the fallback colour for any band not matched below.
            myPen = New Pen(Color.DarkTurquoise, 3)

            If GlobalVariables.band(a) = "160M" Then
                myPen = New Pen(Color.Red, 3)
            End If
            If GlobalVariables.band(a) = "80M" Then
                myPen = New Pen(Color.Green, 3)
            End If
            If GlobalVariables.band(a) = "60M" Then
                myPen = New Pen(Color.Black, 3)
            End If
            If GlobalVariables.band(a) = "40M" Then
                myPen = New Pen(Color.Blue, 3)
            End If
            If GlobalVariables.band(a) = "30M" Then
                myPen = New Pen(Color.Brown, 3)
            End If
            If GlobalVariables.band(a) = "20M" Then
                myPen = New Pen(Color.Fuchsia, 3)
            End If
            If GlobalVariables.band(a) = "17M" Then
                myPen = New Pen(Color.Lime, 3)
            End If
            If GlobalVariables.band(a) = "15M" Then
                myPen = New Pen(Color.MediumPurple, 3)
            End If
            If GlobalVariables.band(a) = "12M" Then
                myPen = New Pen(Color.HotPink, 3)
            End If
            If GlobalVariables.band(a) = "10M" Then
                myPen = New Pen(Color.LightGreen, 3)
            End If
            If GlobalVariables.band(a) = "6M" Then
                myPen = New Pen(Color.Salmon, 3)
            End If
            If GlobalVariables.band(a) = "2M" Then
                myPen = New Pen(Color.OldLace, 3)
            End If
            If GlobalVariables.band(a) = "70CM" Then
                myPen = New Pen(Color.Aqua, 3)
            End If
            If GlobalVariables.band(a) = "13CM" Then
                myPen = New Pen(Color.Peru, 3)
            End If

            graph = Me.CreateGraphics()
            r = New Rectangle

            r.X = GlobalVariables.Longit(a)
            r.Y = GlobalVariables.Latit(a)
            r.Width = 1
            r.Height = 1
            graph.DrawEllipse(myPen, r)
            myPen.Dispose()

            Counter += 1

            myPen = New Pen(Color.Black, 4)

            r.X = Counter * StepWidth
            r.Y = 390
            r.Width = 1
            r.Height = 1
            graph.DrawEllipse(myPen, r)
            graph.Dispose()
            myPen.Dispose()

            Label1.Text = GlobalVariables.QSOCount

        Next

        Label1.Text = "Number of QSOs: " & GlobalVariables.QSOCount & " - Number of Confirmed QSOs: " & GlobalVariables.QSLCount

    End Sub

    ''' <summary>
    ''' Draws every path in Curves, then the station and home dots, reporting progress in Label1; it
    ''' then arms click lookup and enables Clear Map.
    ''' </summary>
    Private Sub StationPositionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StationPositionsToolStripMenuItem.Click


        Dim graph As Graphics = Me.CreateGraphics()
        Dim myPen2 As Pen
        Dim r As New Rectangle
        Dim curve As Integer

        ' Setting Label4 to "Y" is what lets Form1_MouseClick respond to later clicks.
        Label4.Text = "Y"
        Label10.Text = ""


        ' Paths are numbered from 0 to Curves.reported - 1, with each path's band in the same row
        ' of Curves.band.
        For curve = 0 To Curves.reported - 1

            ' Shows the percentage of paths done, so curve 25 of 100 gives 25%. The loop runs on
            ' the UI thread, so Label1 is repainted explicitly on every 50th path, or the change
            ' would not show until the end.
            Label1.Text = "Plotting Progress: " & CInt((curve / Curves.reported) * 100) & "%"
            If curve Mod 50 = 0 Then
                Label1.Refresh()
            End If

            ' Each path holds up to 1000 points in columns 1 to 1000, and a CurveLon of 0 ends it
            ' early; because the test follows the draw, that zero point is itself plotted.
            For b As Integer = 1 To 1000

                myPen2 = New Pen(Color.WhiteSmoke, 0.1)

                r.X = Curves.CurveLon(curve, b)
                r.Y = Curves.CurveLat(curve, b)
                r.Width = 1
                r.Height = 1
                graph.DrawEllipse(myPen2, r)
                myPen2.Dispose()

                If Curves.CurveLon(curve, b) = 0 Then
                    Exit For
                End If

            Next

            myPen2 = New Pen(Color.DarkTurquoise, 3)

            Select Case Curves.band(curve)

                Case "160M"
                    myPen2 = New Pen(Color.Red, 3)

                Case "80M"
                    myPen2 = New Pen(Color.DarkGreen, 3)

                Case "60M"
                    myPen2 = New Pen(Color.Black, 3)

                Case "40M"
                    myPen2 = New Pen(Color.Blue, 3)

                Case "30M"
                    myPen2 = New Pen(Color.Brown, 3)

                Case "20M"
                    myPen2 = New Pen(Color.Fuchsia, 3)

                Case "17M"
                    myPen2 = New Pen(Color.Lime, 3)

                Case "15M"
                    myPen2 = New Pen(Color.MediumPurple, 3)

                Case "12M"
                    myPen2 = New Pen(Color.HotPink, 3)

                Case "10M"
                    myPen2 = New Pen(Color.Chocolate, 3)

                Case "6M"
                    myPen2 = New Pen(Color.Salmon, 3)

                Case "2M"
                    myPen2 = New Pen(Color.OldLace, 3)

                Case "70CM"
                    myPen2 = New Pen(Color.Aqua, 3)

                Case "13CM"
                    myPen2 = New Pen(Color.Peru, 3)

            End Select

            ' The station dot goes at the path's own Longit and Latit in its band colour, drawn
            ' after the path so that it sits on top.
            r.X = Curves.Longit(curve)
            r.Y = Curves.Latit(curve)
            r.Width = 1
            r.Height = 1
            graph.DrawEllipse(myPen2, r)
            myPen2.Dispose()

        Next


        Dim myPen3 As New Pen(Color.DarkTurquoise, 4)

        ' Home is marked last with a larger 2x2 dot, drawn over any path that ends there.
        r.X = GlobalVariables.HomeLong
        r.Y = GlobalVariables.HomeLat
        r.Width = 2
        r.Height = 2
        graph.DrawEllipse(myPen3, r)
        graph.Dispose()
        myPen3.Dispose()

        Label10.Text = "Click on Locations for more info"

        Label1.Text = "Plotting Completed!"

        Label10.Location = New Point(800 - Label10.Width, 406)

        ClearMapToolStripMenuItem.Enabled = True

    End Sub

End Class
