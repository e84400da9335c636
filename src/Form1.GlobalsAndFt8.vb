' Holds the shared state for the map and fills it from an FT8 text log. The loader reads every
' line, converts the Maidenhead grid at the end of each line to a pixel position, and keeps one
' slot per distinct grid with the best signal report seen for it. The grid plot handler then draws
' one coloured dot per slot and the home marker straight onto the form. The contact plot draws
' points kept in the same shared arrays, coloured by band. Form1_Load disables the plot menus, a
' load enables its plot menu, and a plot enables Clear Map.
Imports System.IO
Imports System.Drawing.Drawing2D

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared storage reached by every handler without passing arguments. Latit, Longit, HomeLat
    ''' and HomeLong are used as pixel positions on the form. LatCor, LonCor, HomeLatCor and
    ''' HomeLongCor are used as degrees and converted with PI/180. An array declared with upper
    ''' bound n has n + 1 elements.
    ''' </summary>
    Public Class GlobalVariables
        Public Shared QSOCount As Integer
        Public Shared QSLCount As Integer
        Public Shared HomeCallsign As String
        Public Shared HomeLat As Single
        Public Shared HomeLong As Single
        Public Shared HomeLatCor As Single
        Public Shared HomeLongCor As Single
        Public Shared path As String

        ''' <summary>
        ''' In the contact plot these arrays are indexed 1 to QSOCount. The FT8 loader reuses Latit
        ''' and Longit, indexed by grid slot instead.
        ''' </summary>
        Public Shared Latit(1000000) As Single
        Public Shared Longit(1000000) As Single
        Public Shared LatCor(1000000) As Single
        Public Shared LonCor(1000000) As Single
        Public Shared Callsign(1000000) As String
        Public Shared band(1000000) As String
        Public Shared Cont(1000000) As String
        Public Shared ITUZ(1000000) As String
        Public Shared CQZ(1000000) As String
        Public Shared DXCCname(1000000) As String
        Public Shared bearing(1000000) As Single
        Public Shared d(1000000) As Single
        Public Shared DXCCnum(1000000) As String
        ''' <summary>
        ''' Report, Grid and Lines are indexed by grid slot, 1 to NextGrid - 1. Lines at slot k
        ''' keeps the log line that first brought in grid k, because Lines(NextGrid) is overwritten
        ''' by each later line that adds no grid.
        ''' </summary>
        Public Shared Report(10000000) As Single
        Public Shared Grid(10000000) As String
        Public Shared Lines(10000000) As String
        Public Shared NextGrid As Integer


    End Class
    Public Class Curves
        Public Shared reported As Integer
        Public Shared CurveLat(1000, 1000) As Single
        Public Shared CurveLon(1000, 1000) As Single
        Public Shared Longit(100000) As Single
        Public Shared Latit(100000) As Single
        Public Shared band(100000) As String
    End Class


    '##########################################################################################################################################################

    Private Sub WithoutGreatCircleLinesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WithoutGreatCircleLinesToolStripMenuItem.Click
        ' CreateGraphics draws directly on the form's surface, and this Graphics is disposed once
        ' the home marker is drawn.
        Dim gr As Graphics = CreateGraphics()
        Dim p As Pen
        Dim rc As New Rectangle
        Dim EarthRadius As Object
        Dim latPoint1Rad As Double
        Dim latPoint2Rad As Double
        Dim deltaLatRad As Double
        Dim deltaLongRad As Double
        Dim aCalc As Double
        Dim cCalc As Double
        Dim distanceKM As Object
        Dim x As Double
        Dim y As Double
        Dim bearing As Double
        Dim bearingdegree As Object
        Dim bearingrad As Object
        Dim lathome As Double
        Dim longhome As Double
        Dim nr As Integer

        ' Label4 is set to "Y" here and to "N" by the FT8 loader and the grid plot.
        Label4.Text = "Y"
        For nr = 1 To GlobalVariables.QSOCount
            ' Haversine distance in km is 6371 times the central angle. For example, two equator
            ' points 90° apart give aCalc = sin²(45°) = 0.5 and cCalc = 2·atan2(√0.5, √0.5) = π/2,
            ' which is about 10,007 km.
            EarthRadius = 6371
            latPoint1Rad = GlobalVariables.LatCor(nr) * Math.PI / 180
            latPoint2Rad = GlobalVariables.HomeLatCor * Math.PI / 180
            deltaLatRad = (GlobalVariables.HomeLatCor - GlobalVariables.LatCor(nr)) * Math.PI / 180
            ' The longitude difference is taken as contact minus home, the reverse of the latitude
            ' difference above.
            deltaLongRad = -(GlobalVariables.HomeLongCor - GlobalVariables.LonCor(nr)) * Math.PI / 180
            aCalc = Math.Sin(deltaLatRad / 2) * Math.Sin(deltaLatRad / 2) + Math.Cos(latPoint1Rad) * Math.Cos(latPoint2Rad) * Math.Sin(deltaLongRad / 2) * Math.Sin(deltaLongRad / 2)
            cCalc = 2 * Math.Atan2(Math.Sqrt(aCalc), Math.Sqrt(1 - aCalc))
            distanceKM = EarthRadius * cCalc
            ' Forward azimuth from home to the contact. Atan2 returns radians in the range -π to
            ' π, using the longitude difference home minus contact.
            x = Math.Sin(-GlobalVariables.LonCor(nr) * Math.PI / 180 + GlobalVariables.HomeLongCor * Math.PI / 180) * Math.Cos(GlobalVariables.LatCor(nr) * Math.PI / 180)
            y = Math.Cos(GlobalVariables.HomeLatCor * Math.PI / 180) * Math.Sin(GlobalVariables.LatCor(nr) * Math.PI / 180) - Math.Sin(GlobalVariables.HomeLatCor * Math.PI / 180) * Math.Cos(GlobalVariables.LatCor(nr) * Math.PI / 180) * Math.Cos(-GlobalVariables.LonCor(nr) * Math.PI / 180 + GlobalVariables.HomeLongCor * Math.PI / 180)
            bearing = Math.Atan2(x, y)
            bearingdegree = bearing / (Math.PI / 180)
            ' Folds negative angles into 0 to 360. For example, -90° becomes 270°.
            If bearingdegree < 0 Then
                bearingdegree = 360 + bearingdegree
            End If
            lathome = GlobalVariables.HomeLatCor * (Math.PI / 180)
            longhome = -GlobalVariables.HomeLongCor * (Math.PI / 180)
            bearingrad = bearingdegree * (Math.PI / 180)

            ' DarkTurquoise is kept for any band string not listed below. A matching case replaces
            ' it with a new pen of the band's colour.
            p = New Pen(Color.DarkTurquoise, 3)
            Select Case GlobalVariables.band(nr)
                Case "160M"
                    p = New Pen(Color.Red, 3)
                Case "80M"
                    p = New Pen(Color.Green, 3)
                Case "60M"
                    p = New Pen(Color.Black, 3)
                Case "40M"
                    p = New Pen(Color.Blue, 3)
                Case "30M"
                    p = New Pen(Color.Brown, 3)
                Case "20M"
                    p = New Pen(Color.Fuchsia, 3)
                Case "17M"
                    p = New Pen(Color.Lime, 3)
                Case "15M"
                    p = New Pen(Color.MediumPurple, 3)
                Case "12M"
                    p = New Pen(Color.HotPink, 3)
                Case "10M"
                    p = New Pen(Color.Chocolate, 3)
                Case "6M"
                    p = New Pen(Color.Salmon, 3)
                Case "2M"
                    p = New Pen(Color.OldLace, 3)
                Case "70CM"
                    p = New Pen(Color.Aqua, 3)
                Case "13CM"
                    p = New Pen(Color.Peru, 3)
            End Select

            ' Rectangle coordinates are Integer, so the Single positions are rounded to the
            ' nearest whole pixel, with halves going to even. A 1×1 ellipse draws roughly a single
            ' dot.
            rc.X = GlobalVariables.Longit(nr)
            rc.Y = GlobalVariables.Latit(nr)
            rc.Width = 1
            rc.Height = 1
            gr.DrawEllipse(p, rc)
            p.Dispose()
        Next nr
        Dim color4 As Pen
        color4 = New Pen(Color.DarkTurquoise, 4)
        ' The home marker is drawn after all contacts so it sits on top, with a 2×2 ellipse and a
        ' 4-pixel pen.
        rc.X = GlobalVariables.HomeLong
        rc.Y = GlobalVariables.HomeLat
        rc.Width = 2
        rc.Height = 2
        gr.DrawEllipse(color4, rc)
        gr.Dispose()
        color4.Dispose()

        ClearMapToolStripMenuItem.Enabled = True
        Label1.Text = "Number of QSOs: " & GlobalVariables.QSOCount & " - Number of Confirmed QSOs: " & GlobalVariables.QSLCount
    End Sub
    Private Sub AllQSOsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllQSOsToolStripMenuItem.Click
    End Sub
    '=========================================================================================================================================================================

    Private Sub LoadFT8LogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadFT8LogToolStripMenuItem.Click
        ' Parses an FT8 text log into grid slots. Each line's last four characters are read as a
        ' grid, and its signal report is read from a fixed column.
        Dim openFileTXT As New OpenFileDialog

        openFileTXT.InitialDirectory = "C:\"
        openFileTXT.RestoreDirectory = True
        openFileTXT.DefaultExt = ".txt"
        openFileTXT.Filter = "TXT (*.TXT)|*.txt"
        openFileTXT.Multiselect = False
        openFileTXT.ShowDialog()

        ' Cancelling the dialog leaves FileName empty, so only the message is shown and nothing is
        ' loaded.
        If openFileTXT.FileName.Length = 0 Then
            MsgBox("No File Selected!")
        End If

        If openFileTXT.FileName.Length <> 0 Then
            Dim path As String
            path = System.IO.Path.GetFullPath(openFileTXT.FileName)
            Dim mhz14, mhz17, mhz18, crr As Short
            Dim report As Single
            Dim FT8feld As Short
            Dim line As Short
            Dim pld, numlines As Integer
            Label4.Text = "N"
            ' Slot 0 is never used, and after loading NextGrid is one past the last stored grid.
            ' Only distinct four-character grids are stored, at most 18 × 18 × 10 × 10 = 32,400,
            ' which keeps NextGrid far inside the array bounds.
            GlobalVariables.NextGrid = 1
            GlobalVariables.QSOCount = 0
            Dim objReader2 As StreamReader
            objReader2 = New StreamReader(path)
            ' The file is read once in full just to count lines for the progress percentage. For
            ' example, 3000 of 12000 lines shows CInt(25) = 25%. An empty file never enters the
            ' loop, so numlines = 0 is never divided by.
            numlines = System.IO.File.ReadAllLines(path).Length
            Do Until objReader2.EndOfStream
                ' The line goes into the current free slot. It stays there only if it adds a new
                ' grid, which moves NextGrid on.
                GlobalVariables.Lines(GlobalVariables.NextGrid) = objReader2.ReadLine
                GlobalVariables.QSOCount = GlobalVariables.QSOCount + 1
                If GlobalVariables.QSOCount Mod 1000 = 0 Then
                    Label1.Text = "Loading: " & CInt(GlobalVariables.QSOCount / numlines * 100) & "%"
                    Me.Label1.Refresh()
                End If
                Dim s1 As String = GlobalVariables.Lines(GlobalVariables.NextGrid)
                ' The grid is the last four characters of each line, or the whole of a shorter line.
                Dim grid As String = Strings.Right(s1, 4)
                Dim gridvar As Integer
                Dim gridtest As Integer
                Dim reportLength As Integer
                gridvar = 0
                ' Linear search of the stored grids. On a match, Exit For leaves gridtest at the
                ' matching slot, which the report update below relies on.
                For gridtest = 1 To GlobalVariables.NextGrid - 1
                    If grid = GlobalVariables.Grid(gridtest) Then
                        gridvar = 1
                        Exit For
                    End If
                Next
                ' Lines of three characters or fewer are counted in QSOCount but add nothing else.
                If Len(s1) > 3 Then
                    ' pld is the zero-based index of the grid's first character.
                    pld = Len(s1) - 4
                    mhz14 = -1
                    mhz17 = -1
                    mhz18 = -1
                    crr = -1
                    ' The first letter is the longitude field, each 20° wide. A to R map to x
                    ' offsets 0 to 759, about 44.7 px per field, so about 2.23 px per degree.
                    Dim GridChar1 As String = s1.Substring(pld, 1)
                    Select Case GridChar1
                        Case "A"
                            mhz14 = 0
                        Case "B"
                            mhz14 = 45
                        Case "C"
                            mhz14 = 89
                        Case "D"
                            mhz14 = 134
                        Case "E"
                            mhz14 = 179
                        Case "F"
                            mhz14 = 223
                        Case "G"
                            mhz14 = 268
                        Case "H"
                            mhz14 = 313
                        Case "I"
                            mhz14 = 357
                        Case "J"
                            mhz14 = 402
                        Case "K"
                            mhz14 = 447
                        Case "L"
                            mhz14 = 491
                        Case "M"
                            mhz14 = 536
                        Case "N"
                            mhz14 = 581
                        Case "O"
                            mhz14 = 625
                        Case "P"
                            mhz14 = 670
                        Case "Q"
                            mhz14 = 715
                        Case "R"
                            mhz14 = 759
                    End Select
                    ' The second letter is the latitude field, each 10° high. A to R map to 22 to
                    ' 400, about 22.2 px per field, which keeps the same scale of about 2.22 px
                    ' per degree.
                    Dim GridChar2 As String = s1.Substring(pld + 1, 1)
                    Select Case GridChar2
                        Case "A"
                            mhz17 = 22
                        Case "B"
                            mhz17 = 44
                        Case "C"
                            mhz17 = 67
                        Case "D"
                            mhz17 = 89
                        Case "E"
                            mhz17 = 111
                        Case "F"
                            mhz17 = 133
                        Case "G"
                            mhz17 = 156
                        Case "H"
                            mhz17 = 178
                        Case "I"
                            mhz17 = 200
                        Case "J"
                            mhz17 = 222
                        Case "K"
                            mhz17 = 244
                        Case "L"
                            mhz17 = 267
                        Case "M"
                            mhz17 = 289
                        Case "N"
                            mhz17 = 311
                        Case "O"
                            mhz17 = 333
                        Case "P"
                            mhz17 = 356
                        Case "Q"
                            mhz17 = 378
                        Case "R"
                            mhz17 = 400
                    End Select
                    ' The first digit is the 2° longitude square within the field. 0 to 9 map to 0
                    ' to 40, about 4.5 px each, and this is added to the field's x offset.
                    Dim GridChar3 As String = s1.Substring(pld + 2, 1)
                    Select Case GridChar3
                        Case "0"
                            mhz18 = 0
                        Case "1"
                            mhz18 = 4
                        Case "2"
                            mhz18 = 9
                        Case "3"
                            mhz18 = 13
                        Case "4"
                            mhz18 = 18
                        Case "5"
                            mhz18 = 22
                        Case "6"
                            mhz18 = 27
                        Case "7"
                            mhz18 = 31
                        Case "8"
                            mhz18 = 36
                        Case "9"
                            mhz18 = 40
                    End Select
                    ' The second digit is the 1° latitude square. 0 to 9 map to 0 to 20, about 2.2
                    ' px each, and this is subtracted from the y position.
                    Dim GridChar4 As String = s1.Substring(pld + 3, 1)
                    Select Case GridChar4
                        Case "0"
                            crr = 0
                        Case "1"
                            crr = 2
                        Case "2"
                            crr = 4
                        Case "3"
                            crr = 7
                        Case "4"
                            crr = 9
                        Case "5"
                            crr = 11
                        Case "6"
                            crr = 13
                        Case "7"
                            crr = 16
                        Case "8"
                            crr = 18
                        Case "9"
                            crr = 20
                    End Select

                    ' Any character outside uppercase A to R or 0 to 9 leaves its offset at -1, and
                    ' an RR73 sign-off is not a grid. Such a line is counted in QSOCount but stores
                    ' no point.
                    If (mhz14 < 0 Or mhz17 < 0 Or mhz18 < 0 Or crr < 0) Or grid = "RR73" Then
                        FT8feld = 900
                        line = 700
                    Else
                        ' The report field must end at index 36. The loop scans back from there to
                        ' the nearest space, and the substring runs from that space through index
                        ' 36. For example, " -12" at indexes 33 to 36 gives pld = 33 and
                        ' reportLength = 4. A line shorter than 37 characters, or with no space in
                        ' its first 37, raises an exception here.
                        pld = 36
                        While s1.Substring(pld, 1) <> " "
                            pld = pld - 1
                        End While
                        reportLength = 37 - pld
                        ' CShort accepts the leading space and a sign. Text that is not a number
                        ' raises InvalidCastException and stops the load.
                        report = CShort(s1.Substring(pld, reportLength))
                        If gridvar = 0 Then
                            FT8feld = mhz14 + mhz18
                            ' Assigning to a Short rounds the result. For example, JN58 gives x =
                            ' 402 + 22 = 424 and y = 400 - 311 - 18 + 44.44 - 2.222 = 113.218, so
                            ' 113. Across all grids y runs from about 22 (RR99) to 420 (AA00).
                            line = 400 - mhz17 - crr + 44.44 - 2.222
                            GlobalVariables.Latit(GlobalVariables.NextGrid) = line
                            GlobalVariables.Longit(GlobalVariables.NextGrid) = FT8feld
                            GlobalVariables.Report(GlobalVariables.NextGrid) = report
                            GlobalVariables.Grid(GlobalVariables.NextGrid) = grid
                            GlobalVariables.NextGrid = GlobalVariables.NextGrid + 1
                        ElseIf gridvar = 1 Then
                            ' A repeated grid keeps its first slot and position. Only its report
                            ' rises, so each slot ends with the highest report seen for that grid.
                            If report > GlobalVariables.Report(gridtest) Then
                                GlobalVariables.Report(gridtest) = report
                            End If
                        End If
                    End If
                End If
            Loop
            ' The shared arrays keep the parsed data after the reader closes, ready for the grid
            ' plot.
            objReader2.Close()
            Label1.Text = "Number of loaded records: " & GlobalVariables.QSOCount
            ' After an FT8 load, the FT8 plot menu is enabled and the map plot menu is disabled.
            PlotFT8ToolStripMenuItem.Enabled = True
            PlotMapToolStripMenuItem.Enabled = False
        End If
    End Sub
    '=========================================================================================================================================================================

    Private Sub AllRecordsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllRecordsToolStripMenuItem.Click
        ' Draws one dot per stored grid slot, coloured by its best report, then the home marker,
        ' then updates the labels.
        Dim i As Integer
        Dim gr As Graphics = CreateGraphics()
        Dim pen As Pen
        Dim rc As New Rectangle

        Label4.Text = "N"

        For i = 1 To GlobalVariables.NextGrid - 1
            ' Red is the starting colour, so it also stays for reports above 18 and for reports
            ' below -24.
            pen = New Pen(Color.Red, 2)
            Dim rep As Single = GlobalVariables.Report(i)

            ' The ranges share their end values, and the first branch that matches wins. So 13 is
            ' OrangeRed, 10 is DarkOrange, 5 is Orange, 0 is Yellow, -5 is Green and -10 is
            ' DarkBlue.
            If rep > 18 Then
                pen = New Pen(Color.Red, 2)
            ElseIf (rep >= 13 AndAlso rep <= 18) Then
                pen = New Pen(Color.OrangeRed, 2)
            ElseIf (rep >= 10 AndAlso rep <= 13) Then
                pen = New Pen(Color.DarkOrange, 2)
            ElseIf (rep >= 5 AndAlso rep <= 10) Then
                pen = New Pen(Color.Orange, 2)
            ElseIf (rep >= 0 AndAlso rep <= 5) Then
                pen = New Pen(Color.Yellow, 2)
            ElseIf (rep >= -5 AndAlso rep <= 0) Then
                pen = New Pen(Color.Green, 2)
            ElseIf (rep >= -10 AndAlso rep <= -5) Then
                pen = New Pen(Color.DarkBlue, 2)
            ElseIf (rep >= -15 AndAlso rep <= -10) Then
                pen = New Pen(Color.Blue, 2)
            ElseIf (rep >= -24 AndAlso rep <= -15) Then
                pen = New Pen(Color.LightSkyBlue, 2)
            End If
            rc.Width = 1
            rc.Height = 1
            ' Rectangle coordinates are Integer, so the stored Single positions are rounded to
            ' whole pixels.
            rc.X = GlobalVariables.Longit(i)
            rc.Y = GlobalVariables.Latit(i)
            gr.DrawEllipse(pen, rc)
            pen.Dispose()
        Next

        Dim color4 As Pen
        color4 = New Pen(Color.DarkTurquoise, 4)
        ' The home marker is drawn last so it stays visible over any grid dot at the same spot.
        rc.X = GlobalVariables.HomeLong
        rc.Y = GlobalVariables.HomeLat
        rc.Width = 2
        rc.Height = 2
        gr.DrawEllipse(color4, rc)
        gr.Dispose()
        color4.Dispose()

        ' NextGrid - 1 is the number of distinct grids stored, because slot 0 is never used.
        Label1.Text = "Total Number of Plotted Grids: " & GlobalVariables.NextGrid - 1
        Label10.Text = "The map displays the highest recorded S/N Ratio for each Grid"
        ' Right-aligns the caption so its right edge sits at x = 800, at a fixed y of 406.
        Label10.Location = New Point(800 - Label10.Width, 406)
        ClearMapToolStripMenuItem.Enabled = True
    End Sub

    Private Sub PlotMapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlotMapToolStripMenuItem.Click
    End Sub

    Private Sub PlotFT8ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlotFT8ToolStripMenuItem.Click
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        ' Uses Visual Basic's default form instance and shows it modelessly, so this window stays
        ' usable.
        Form4.Show()
    End Sub

    Private Sub YourStationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YourStationToolStripMenuItem.Click
        ' Also uses the default instance and shows it modelessly.
        Form2.Show()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Closes this form, which raises its normal closing events.
        Me.Close()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Each plot menu waits for a load of its kind, and Clear Map for a plot.
        PlotMapToolStripMenuItem.Enabled = False
        PlotFT8ToolStripMenuItem.Enabled = False
        ClearMapToolStripMenuItem.Enabled = False
    End Sub


End Class
