Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads one ADIF log chosen by the user, line by line, and turns each line that carries a
    ''' GRIDSQUARE or LAT position into a numbered record in the GlobalVariables arrays. For each
    ''' record it works out map pixels, degrees, band, zones, DXCC name and callsign, then the
    ''' distance and bearing from the home position held in GlobalVariables. The first record at
    ''' each distinct distance and bearing also gets a great-circle path of 100 km steps, stored in
    ''' Curves under its own path number. The status labels and plot menu items are set only after
    ''' the whole file has been read.
    ''' </summary>
    Private Sub LoadADIFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadADIFToolStripMenuItem.Click
        ' A fresh dialog is made on each click, so no earlier choice carries over, and its
        ' FileName starts empty until the user picks a file.
        Dim fnd As New OpenFileDialog

        ' The dialog opens at the root of drive C, whatever folder the previous load used.
        fnd.InitialDirectory = "C:\"
        ' With RestoreDirectory set, the process's current directory is put back when the dialog
        ' closes, so browsing in the dialog does not change where later relative paths resolve.
        fnd.RestoreDirectory = True
        fnd.DefaultExt = ".adi"
        ' Only files ending in .adi are listed, and DefaultExt adds that extension when the user
        ' types a name without one.
        fnd.Filter = "ADIF (*.ADI)|*.adi"
        ' With Multiselect off, FileName holds at most one path, and the reader below handles
        ' exactly one file per load.
        fnd.Multiselect = False
        ' A new dialog starts with an empty FileName, so a cancel is caught by the length checks
        ' below.
        fnd.ShowDialog()

        ' After this message the method falls through. The check below skips all loading.
        If fnd.FileName.Length = 0 Then
            MsgBox("No File Selected!")
        End If
        Dim Temp As String
        Dim FieldPos As Integer
        Dim LatTemp As String
        Dim FieldLen As Integer
        Dim Latitude As Single
        Dim Longitude As Single
        Dim count As Integer
        Dim StrLen As Integer
        ' TotalLines is an Integer, so the halved line count assigned to it is rounded to a whole
        ' number before it is used as the divisor for the progress percentage.
        Dim TotalLines As Integer
        ' The reader is opened only after the file has been read once for its line count, and it
        ' is closed after the loop has reached the end of the stream.
        Dim rd As System.IO.StreamReader
        Dim BearingX As Double
        Dim PathLon As Double
        ' These four are declared as Object so each can hold the string sentinel "-1" first and a
        ' number later. Comparisons and additions on them are resolved at run time, and the string
        ' "-1" compares as the number −1.
        Dim GridSquareDegP1, GridSquareDegP2, GridSquareDegP3, GridSquareDegP4 As Object
        Dim GridSquare As String
        Dim BandPos As Integer
        Dim LenBand As Integer
        Dim LenBandStr As String
        Dim DeltaLon As Double
        Dim BearingY As Double
        Dim CallPos As Integer
        Dim CallLen As Integer
        ' TempBearing is reused for two angles: first the home-to-contact bearing in radians, then
        ' the forward bearing at each path point.
        Dim TempBearing As Double
        Dim BearingDeg As Double
        Dim r As Double
        ' TargetKm receives the record's distance as a Double. StepKm holds Nothing until the path
        ' walk first sets it to 100. Both are declared once for the whole method, so StepKm keeps
        ' 100 for every later record.
        Dim TargetKm, StepKm As Object
        ' DistanceWalked is an Integer, so each sum with the Object StepKm is converted back to
        ' whole kilometres.
        Dim DistanceWalked As Integer
        ' Radius is an Object holding 6371 once set, so StepKm / Radius and Radius * cCalc are
        ' worked out at run time and yield Doubles.
        Dim Radius As Object
        ' LatTempR is reused: first as the contact latitude in radians for the haversine, then as
        ' the latitude of each new path point during the walk.
        Dim LatTempR, PathLat As Double
        Dim HomeLatRad, LonTempR2, DeltaLat As Double
        Dim aCalc, cCalc As Double
        Dim ForwardDeg As Double
        ' CurvePoint is both the path-walk loop index and the point number under which each point
        ' is stored in Curves.
        Dim CurvePoint As Integer
        Dim DXCCPos As Integer
        Dim DXCCLEN As Integer
        Dim DXCCLENSTR As String
        ' DXCCNameTEMP is declared once for the whole method rather than per record, so its value
        ' survives from one record to the next.
        Dim DXCCNameTEMP As Object
        Dim CONTPos As Integer
        Dim CONTLen As Integer
        Dim CONTLenSTR As String


        ' Everything from here to the end runs only when the dialog returned a path. A cancelled
        ' dialog leaves the GlobalVariables arrays, Curves and the labels as they were.
        If fnd.FileName.Length <> 0 Then
            ' The full path is kept for the label at the end.
            GlobalVariables.path = IO.Path.GetFullPath(fnd.FileName)
            ' QSOCount starts at 1, so records are stored from index 1 upward.
            GlobalVariables.QSLCount = 0
            GlobalVariables.QSOCount = 1
            ' The paths of an earlier log are dropped. A zero longitude ends a path's points.
            Curves.reported = 0
            ' Array.Clear zeroes every element of CurveLon across all path numbers and point
            ' numbers, not just the rows used by the previous log.
            Array.Clear(Curves.CurveLon, 0, Curves.CurveLon.Length)
            ' The file is read in full once just to size the progress display. Halving the line
            ' count and rounding gives TotalLines.
            TotalLines = IO.File.ReadAllLines(GlobalVariables.path).Length / 2
            ' This second pass streams the same file from its start. Each ReadLine returns one
            ' line without its line break.
            rd = New System.IO.StreamReader(GlobalVariables.path)
            ' EndOfStream is tested before each read, so ReadLine does not return Nothing inside
            ' the loop.
            Do Until rd.EndOfStream
                ' The label is updated every 1000 records. Refresh is needed because this loop
                ' blocks the UI thread and the label would not repaint otherwise.
                If GlobalVariables.QSOCount Mod 1000 = 0 Then
                    ' For example, with 5000 records against 10000 lines, TotalLines is 5000 and
                    ' the label shows 100% at record 5000.
                    Label1.Text = "Loading: " & CInt((GlobalVariables.QSOCount / TotalLines) * 100) & "%"
                    ' QSOCount moves only when a record is stored. While it sits on a multiple of
                    ' 1000, every following line that is not a record repeats this update with the
                    ' same percentage.
                    Label1.Refresh()
                End If
                ' Each record must sit on one line, because every field below is searched for
                ' within the current line only.
                Temp = rd.ReadLine()
                ' StrLen is Len − 1 so that every IndexOf(…, 1, StrLen) below stays within the
                ' string (1 + StrLen = Len).
                StrLen = Len(Temp) - 1
                ' Empty lines skip all parsing and leave QSOCount unchanged, so they take no
                ' record slot.
                If Len(Temp) > 0 Then
                    ' InStr with CompareMethod.Text is 1-based and ignores letter case. Any result
                    ' above 0 means the tag appears somewhere on the line.
                    If InStr(1, Temp, "GRIDSQUARE:", CompareMethod.Text) > 0 Then
                        ' Like InStr above, IndexOf ignores the letter case of the tag. The search
                        ' runs from index 1 for StrLen characters, which ends exactly at the end
                        ' of the string.
                        FieldPos = Temp.IndexOf("GRIDSQUARE:", 1, StrLen, StringComparison.OrdinalIgnoreCase)
                        FieldPos = FieldPos + 13
                        ' The +13 skips "GRIDSQUARE:" (11 characters) plus a one-digit length and
                        ' ">". Only four characters are taken, so six-character locators are cut
                        ' to four.
                        GridSquare = Temp.Substring(FieldPos, 4)
                        ' Each part starts at "-1" so that a character matched by no Case can be
                        ' detected after all four Selects have run.
                        GridSquareDegP1 = "-1"
                        GridSquareDegP2 = "-1"
                        GridSquareDegP3 = "-1"
                        GridSquareDegP4 = "-1"
                        ' Each Select matches exactly, so only upper-case A–R and digits 0–9 set a
                        ' part. Anything else leaves its part at "-1".
                        Select Case GridSquare.Substring(0, 1)
                            ' Field letters step by 44.66 ≈ 20° × 2.233, so A gives 0 and R gives
                            ' 759.22. This is the same horizontal pixel scale used for
                            ' coordinates.
                            Case "A"
                                GridSquareDegP1 = 0
                            Case "B"
                                GridSquareDegP1 = 44.66
                            Case "C"
                                GridSquareDegP1 = 89.32
                            Case "D"
                                GridSquareDegP1 = 133.89
                            Case "E"
                                GridSquareDegP1 = 178.64
                            Case "F"
                                GridSquareDegP1 = 223.3
                            Case "G"
                                GridSquareDegP1 = 267.96
                            Case "H"
                                GridSquareDegP1 = 312.62
                            Case "I"
                                GridSquareDegP1 = 357.28
                            Case "J"
                                GridSquareDegP1 = 401.94
                            Case "K"
                                GridSquareDegP1 = 446.6
                            Case "L"
                                GridSquareDegP1 = 491.26
                            Case "M"
                                GridSquareDegP1 = 535.92
                            Case "N"
                                GridSquareDegP1 = 580.58
                            Case "O"
                                GridSquareDegP1 = 625.24
                            Case "P"
                                GridSquareDegP1 = 669.9
                            Case "Q"
                                GridSquareDegP1 = 714.56
                            Case "R"
                                GridSquareDegP1 = 759.22
                        End Select
                        Select Case GridSquare.Substring(1, 1)
                            ' Latitude letters step by 22.22 ≈ 10° × 2.222, starting at 22.22 for
                            ' A rather than 0.
                            Case "A"
                                GridSquareDegP2 = 22.22
                            Case "B"
                                GridSquareDegP2 = 44.44
                            Case "C"
                                GridSquareDegP2 = 66.66
                            Case "D"
                                GridSquareDegP2 = 88.88
                            Case "E"
                                GridSquareDegP2 = 111.1
                            Case "F"
                                GridSquareDegP2 = 133.32
                            Case "G"
                                GridSquareDegP2 = 155.54
                            Case "H"
                                GridSquareDegP2 = 177.76
                            Case "I"
                                GridSquareDegP2 = 199.98
                            Case "J"
                                GridSquareDegP2 = 222.2
                            Case "K"
                                GridSquareDegP2 = 244.42
                            Case "L"
                                GridSquareDegP2 = 266.64
                            Case "M"
                                GridSquareDegP2 = 288.86
                            Case "N"
                                GridSquareDegP2 = 311.08
                            Case "O"
                                GridSquareDegP2 = 333.3
                            Case "P"
                                GridSquareDegP2 = 355.52
                            Case "Q"
                                GridSquareDegP2 = 377.74
                            Case "R"
                                GridSquareDegP2 = 399.96
                        End Select
                        Select Case GridSquare.Substring(2, 1)
                            ' Square digits step by 4.466 ≈ 2° × 2.233.
                            Case "0"
                                GridSquareDegP3 = 0
                            Case "1"
                                GridSquareDegP3 = 4.466
                            Case "2"
                                GridSquareDegP3 = 8.932
                            Case "3"
                                GridSquareDegP3 = 13.4
                            Case "4"
                                GridSquareDegP3 = 17.86
                            Case "5"
                                GridSquareDegP3 = 22.33
                            Case "6"
                                GridSquareDegP3 = 26.8
                            Case "7"
                                GridSquareDegP3 = 31.26
                            Case "8"
                                GridSquareDegP3 = 35.75
                            Case "9"
                                GridSquareDegP3 = 40.19
                        End Select
                        Select Case GridSquare.Substring(3, 1)
                            ' Square digits step by 2.222 ≈ 1° × 2.222.
                            Case "0"
                                GridSquareDegP4 = 0
                            Case "1"
                                GridSquareDegP4 = 2.222
                            Case "2"
                                GridSquareDegP4 = 4.444
                            Case "3"
                                GridSquareDegP4 = 6.666
                            Case "4"
                                GridSquareDegP4 = 8.888
                            Case "5"
                                GridSquareDegP4 = 11.11
                            Case "6"
                                GridSquareDegP4 = 13.332
                            Case "7"
                                GridSquareDegP4 = 15.554
                            Case "8"
                                GridSquareDegP4 = 17.776
                            Case "9"
                                GridSquareDegP4 = 19.998
                        End Select
                        ' Or evaluates all four tests, and a single part still at "-1" marks the
                        ' whole locator as unreadable. For example, "jo01" in lower case fails
                        ' here, because the first two Selects match upper-case letters only.
                        If GridSquareDegP1 < 0 Or GridSquareDegP2 < 0 Or GridSquareDegP3 < 0 Or GridSquareDegP4 < 0 Then
                            ' The values 900 and 700 lie outside the range real locators produce,
                            ' which reach at most about 799 across and about 420 down. Traced
                            ' below, they give LatCor (222 − 700) / 2.22 ≈ −215.3 and LonCor (399
                            ' − 900) / 2.233 ≈ −224.4, neither a real latitude or longitude.
                            Longitude = 900
                            Latitude = 700
                        Else
                            ' Worked example for "JO01": P1 = 401.94 and P3 = 0, giving Longitude
                            ' 402. P2 = 333.3 and P4 = 2.222, giving Latitude CInt(400 − 333.3 −
                            ' 2.222 + 44.44 − 2.222) = CInt(106.696) = 107. CInt rounds both to
                            ' whole pixels.
                            Longitude = CInt(GridSquareDegP1 + GridSquareDegP3)
                            Latitude = CInt((400 - GridSquareDegP2 - GridSquareDegP4) + 44.44 - 2.222)
                        End If

                        ' Latit and Longit hold map pixels. LatCor and LonCor below hold degrees
                        ' worked back from those same pixels, so a locator's degrees carry the
                        ' rounding that CInt applied.
                        GlobalVariables.Latit(GlobalVariables.QSOCount) = Latitude
                        GlobalVariables.Longit(GlobalVariables.QSOCount) = Longitude
                        ' This inverts the north mapping 222 − degrees × 2.22 that LAT records and
                        ' path points use, so all three sources share one pixel scale.
                        If Latitude < 200 Then
                            ' For example, Latitude 107 gives (222 − 107) / 2.22 ≈ 51.8°.
                            GlobalVariables.LatCor(GlobalVariables.QSOCount) = ((222 - Latitude)) / 2.22
                        End If
                        ' This gives the same value as the branch above. For example, Latitude 300
                        ' gives −35.1°, and exactly 200 gives 9.9°.
                        If Latitude >= 200 Then GlobalVariables.LatCor(GlobalVariables.QSOCount) = (-(-222 + Latitude)) / 2.22
                        ' For example, Longitude 402 gives (399 − 402) / 2.233 ≈ −1.34. Field A
                        ' (pixel 0) gives about +178.7, so positive LonCor lies toward field A.
                        GlobalVariables.LonCor(GlobalVariables.QSOCount) = ((399 - Longitude)) / 2.233


                    ElseIf InStr(1, Temp, "LAT:", CompareMethod.Text) > 0 And InStr(1, Temp, "GRIDSQUARE:", CompareMethod.Text) = 0 Then
                        ' This branch runs only when there is no GRIDSQUARE, so a locator wins
                        ' when both are present. LNG must be on the same line.
                        FieldPos = Temp.IndexOf("LAT:", 1, StrLen, StringComparison.OrdinalIgnoreCase)
                        ' The +4 moves past "LAT:" onto the first digit of the field length.
                        FieldPos = FieldPos + 4
                        ' The field length has one or two digits. The character after the first
                        ' digit decides which.
                        If Temp.Substring((FieldPos + 1), 1) = ">" Then
                            LatTemp = Temp.Substring(FieldPos, 1)
                            FieldLen = CInt(LatTemp)
                        Else
                            ' Two characters are read as the length, so lengths up to 99 fit. A
                            ' third length digit would leave ">" inside the text passed to CInt.
                            LatTemp = Temp.Substring(FieldPos, 2)
                            FieldLen = CInt(LatTemp)
                        End If
                        ' The same test as above now decides how far to skip: +2 for one length
                        ' digit and its ">", or +3 for two. FieldPos then rests on the first
                        ' character of the value.
                        If Temp.Substring((FieldPos + 1), 1) = ">" Then
                            FieldPos = FieldPos + 2
                        Else
                            FieldPos = FieldPos + 3
                        End If
                        ' FieldLen characters are taken from there. A length that runs past the
                        ' end of the line makes Substring raise an exception.
                        LatTemp = Temp.Substring(FieldPos, FieldLen)
                        ' The "." is swapped for the culture's decimal separator, which CSng reads.
                        LatTemp = LatTemp.Replace(".", Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                        ' CSng raises an exception for text it cannot read as a number. No handler
                        ' surrounds this loop, so one such value ends the load with the reader
                        ' still open.
                        Latitude = (CSng(LatTemp))
                        ' LatCor gets the degrees exactly as read, without the pixel round trip
                        ' that locator records go through.
                        GlobalVariables.LatCor(GlobalVariables.QSOCount) = Latitude
                        ' LNG is looked up separately on the same line. If it is missing, IndexOf
                        ' returns −1 and the +4 below points near the start of the line instead of
                        ' at a length.
                        FieldPos = Temp.IndexOf("LNG:", 1, StrLen, StringComparison.OrdinalIgnoreCase)
                        FieldPos = FieldPos + 4
                        ' LNG uses the same one-or-two-digit length rule as LAT.
                        If Temp.Substring((FieldPos + 1), 1) = ">" Then
                            LatTemp = Temp.Substring(FieldPos, 1)
                            FieldLen = CInt(LatTemp)
                        Else
                            LatTemp = Temp.Substring(FieldPos, 2)
                            FieldLen = CInt(LatTemp)
                        End If
                        If Temp.Substring((FieldPos + 1), 1) = ">" Then
                            FieldPos = FieldPos + 2
                        Else
                            FieldPos = FieldPos + 3
                        End If
                        LatTemp = Temp.Substring(FieldPos, FieldLen)
                        ' The decimal point is swapped for the culture's separator before CSng,
                        ' exactly as for the latitude.
                        LatTemp = LatTemp.Replace(".", Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                        Longitude = CSng(LatTemp)
                        ' The value read is stored unchanged. Because the pixel mapping below is
                        ' 399 − LonCor × 2.233, this keeps the same sign convention as the LonCor
                        ' that locator records get from (399 − pixel) / 2.233.
                        GlobalVariables.LonCor(GlobalVariables.QSOCount) = Longitude
                        ' Degrees to pixels. For example, LonCor 10 gives 399 − 22.33 = 376.67.
                        Longitude = 399 - ((Longitude) * 2.233)
                        ' North maps above 222. For example, 51.5 gives 222 − 114.33 = 107.67, and
                        ' the equator gives 222.
                        If Latitude >= 0 Then
                            Latitude = 222 - (Latitude * 2.22)
                        End If
                        ' South maps below 222. For example, −33.9 gives 222 + 75.26 = 297.26.
                        If Latitude < 0 Then
                            Latitude = Math.Abs(Latitude)
                            Latitude = 222 + (Latitude * 2.22)
                        End If
                    End If
                    ' Only lines with a position become records. Everything else is skipped and
                    ' not counted.
                    If InStr(1, Temp, "LAT:", CompareMethod.Text) > 0 Or InStr(1, Temp, "GRIDSQUARE:", CompareMethod.Text) > 0 Then
                        ' A QSL is counted only for records with a position. The match is
                        ' case-insensitive.
                        If InStr(1, Temp, "<QSL_RCVD:1>Y", CompareMethod.Text) > 0 Then
                            ' QSLCount rises once per stored record whose line contains that exact
                            ' tag, whether or not the later fields parse.
                            GlobalVariables.QSLCount = GlobalVariables.QSLCount + 1
                        End If
                        ' BAND and CALL are read without checking they exist, unlike CONT, CQZ,
                        ' ITUZ and DXCC. All of them expect a one-digit length before ">".
                        BandPos = Temp.IndexOf("BAND:", 1, StrLen, StringComparison.OrdinalIgnoreCase)
                        BandPos = BandPos + 5
                        ' For example, "<BAND:3>20m": +5 lands on "3", +2 skips "3>" to reach
                        ' "20m".
                        LenBandStr = Temp.Substring(BandPos, 1)
                        ' CInt turns the single character into the field length. A non-digit there
                        ' raises an exception and ends the load.
                        LenBand = CInt(LenBandStr)
                        BandPos = BandPos + 2
                        ' The band is stored as the raw text of the field, with no check against a
                        ' list of bands.
                        GlobalVariables.band(GlobalVariables.QSOCount) = Temp.Substring(BandPos, LenBand)
                        ' When CONT is absent, Cont at this index keeps whatever it held before.
                        ' The same applies to CQZ, ITUZ and DXCC.
                        If InStr(1, Temp, "CONT:", CompareMethod.Text) > 0 Then
                            ' CONT follows the BAND pattern: +5 lands on the length digit, and +2
                            ' skips the digit and ">". For example, "<CONT:2>EU" stores "EU".
                            CONTPos = Temp.IndexOf("CONT:", 1, StrLen, StringComparison.OrdinalIgnoreCase)
                            CONTPos = CONTPos + 5
                            CONTLenSTR = Temp.Substring(CONTPos, 1)
                            CONTLen = CInt(CONTLenSTR)
                            CONTPos = CONTPos + 2
                            GlobalVariables.Cont(GlobalVariables.QSOCount) = Temp.Substring(CONTPos, CONTLen)
                        End If

                        If InStr(1, Temp, "CQZ:", CompareMethod.Text) > 0 Then
                            ' CQZPos, CQZLenSTR and CQZLen are declared inside this If, so they
                            ' exist only for this block. The +4 skips "CQZ:".
                            Dim CQZPos As Integer = Temp.IndexOf("CQZ:", 1, StrLen, StringComparison.OrdinalIgnoreCase)
                            CQZPos = CQZPos + 4
                            Dim CQZLenSTR As String = Temp.Substring(CQZPos, 1)

                            Dim CQZLen As Integer = CInt(CQZLenSTR)
                            CQZPos = CQZPos + 2
                            ' The zone is kept as text, for example "14" from "<CQZ:2>14", so a
                            ' single-digit zone stays one character long.
                            GlobalVariables.CQZ(GlobalVariables.QSOCount) = Temp.Substring(CQZPos, CQZLen)
                        End If
                        If InStr(1, Temp, "ITUZ:", CompareMethod.Text) > 0 Then
                            ' The +5 skips "ITUZ:" and lands on the length digit.
                            Dim ITUZPos As Integer = Temp.IndexOf("ITUZ:", 1, StrLen, StringComparison.OrdinalIgnoreCase)
                            ITUZPos = ITUZPos + 5
                            ' The length digit is skipped, not read. Two characters are always
                            ' taken, so the tag must be "<ITUZ:2>".
                            Dim ITUZLen As Integer = 2
                            ITUZPos = ITUZPos + 2
                            GlobalVariables.ITUZ(GlobalVariables.QSOCount) = Temp.Substring(ITUZPos, ITUZLen)
                        End If
                        If InStr(1, Temp, "DXCC:", CompareMethod.Text) > 0 Then
                            ' For example, "<DXCC:3>223" puts DXCCPos on "3" after +5, and +2
                            ' moves it onto "223".
                            DXCCPos = Temp.IndexOf("DXCC:", 1, StrLen, StringComparison.OrdinalIgnoreCase)
                            DXCCPos = DXCCPos + 5
                            DXCCLENSTR = Temp.Substring(DXCCPos, 1)
                            DXCCLEN = CInt(DXCCLENSTR)
                            DXCCPos = DXCCPos + 2
                            ' DXCCnum keeps the code as text, and the Select below matches on that
                            ' text.
                            GlobalVariables.DXCCnum(GlobalVariables.QSOCount) = Temp.Substring(DXCCPos, DXCCLEN)

                            ' The code is matched as an exact string, so "050" does not match
                            ' "50". An unlisted code leaves DXCCNameTEMP holding the previous
                            ' record's name, or Nothing for the first record.
                            Select Case GlobalVariables.DXCCnum(GlobalVariables.QSOCount)
                                Case "0"
                                    DXCCNameTEMP = "None"
                                Case "1"
                                    DXCCNameTEMP = "CANADA"
                                Case "3"
                                    DXCCNameTEMP = "AFGHANISTAN"
                                Case "4"
                                    DXCCNameTEMP = "AGALEGA & ST. BRANDON IS."
                                Case "5"
                                    DXCCNameTEMP = "ALAND IS."
                                Case "6"
                                    DXCCNameTEMP = "ALASKA"
                                Case "7"
                                    DXCCNameTEMP = "ALBANIA"
                                Case "9"
                                    DXCCNameTEMP = "AMERICAN SAMOA"
                                Case "10"
                                    DXCCNameTEMP = "AMSTERDAM & ST. PAUL IS."
                                Case "11"
                                    DXCCNameTEMP = "ANDAMAN & NICOBAR IS."
                                Case "12"
                                    DXCCNameTEMP = "ANGUILLA"
                                Case "13"
                                    DXCCNameTEMP = "ANTARCTICA"
                                Case "14"
                                    DXCCNameTEMP = "ARMENIA"
                                Case "15"
                                    DXCCNameTEMP = "ASIATIC RUSSIA"
                                Case "16"
                                    DXCCNameTEMP = "NEW ZEALAND SUBANTARCTIC ISLANDS"
                                Case "17"
                                    DXCCNameTEMP = "AVES I."
                                Case "18"
                                    DXCCNameTEMP = "AZERBAIJAN"
                                Case "20"
                                    DXCCNameTEMP = "BAKER & HOWLAND IS."
                                Case "21"
                                    DXCCNameTEMP = "BALEARIC IS."
                                Case "22"
                                    DXCCNameTEMP = "PALAU"
                                Case "24"
                                    DXCCNameTEMP = "BOUVET"
                                Case "27"
                                    DXCCNameTEMP = "BELARUS"
                                Case "29"
                                    DXCCNameTEMP = "CANARY IS."
                                Case "31"
                                    DXCCNameTEMP = "C. KIRIBATI (BRITISH PHOENIX IS.)"
                                Case "32"
                                    DXCCNameTEMP = "CEUTA & MELILLA"
                                Case "33"
                                    DXCCNameTEMP = "CHAGOS IS."
                                Case "34"
                                    DXCCNameTEMP = "CHATHAM IS."
                                Case "35"
                                    DXCCNameTEMP = "CHRISTMAS I."
                                Case "36"
                                    DXCCNameTEMP = "CLIPPERTON I."
                                Case "37"
                                    DXCCNameTEMP = "COCOS I."
                                Case "38"
                                    DXCCNameTEMP = "COCOS (KEELING) IS."
                                Case "39"
                                    DXCCNameTEMP = "COMOROS"
                                Case "40"
                                    DXCCNameTEMP = "CRETE"
                                Case "41"
                                    DXCCNameTEMP = "CROZET I."
                                Case "43"
                                    DXCCNameTEMP = "DESECHEO I."
                                Case "45"
                                    DXCCNameTEMP = "DODECANESE"
                                Case "46"
                                    DXCCNameTEMP = "EAST MALAYSIA"
                                Case "47"
                                    DXCCNameTEMP = "EASTER I."
                                Case "48"
                                    DXCCNameTEMP = "E. KIRIBATI (LINE IS.)"
                                Case "49"
                                    DXCCNameTEMP = "EQUATORIAL GUINEA"
                                Case "50"
                                    DXCCNameTEMP = "MEXICO"
                                Case "51"
                                    DXCCNameTEMP = "ERITREA"
                                Case "52"
                                    DXCCNameTEMP = "ESTONIA"
                                Case "53"
                                    DXCCNameTEMP = "ETHIOPIA"
                                Case "54"
                                    DXCCNameTEMP = "EUROPEAN RUSSIA"
                                Case "56"
                                    DXCCNameTEMP = "FERNANDO DE NORONHA"
                                Case "60"
                                    DXCCNameTEMP = "BAHAMAS"
                                Case "61"
                                    DXCCNameTEMP = "FRANZ JOSEF LAND"
                                Case "62"
                                    DXCCNameTEMP = "BARBADOS"
                                Case "63"
                                    DXCCNameTEMP = "FRENCH GUIANA"
                                Case "64"
                                    DXCCNameTEMP = "BERMUDA"
                                Case "65"
                                    DXCCNameTEMP = "BRITISH VIRGIN IS."
                                Case "66"
                                    DXCCNameTEMP = "BELIZE"
                                Case "69"
                                    DXCCNameTEMP = "CAYMAN IS."
                                Case "70"
                                    DXCCNameTEMP = "CUBA"
                                Case "71"
                                    DXCCNameTEMP = "GALAPAGOS IS."
                                Case "72"
                                    DXCCNameTEMP = "DOMINICAN REPUBLIC"
                                Case "74"
                                    DXCCNameTEMP = "EL SALVADOR"
                                Case "75"
                                    DXCCNameTEMP = "GEORGIA"
                                Case "76"
                                    DXCCNameTEMP = "GUATEMALA"
                                Case "77"
                                    DXCCNameTEMP = "GRENADA"
                                Case "78"
                                    DXCCNameTEMP = "HAITI"
                                Case "79"
                                    DXCCNameTEMP = "GUADELOUPE"
                                Case "80"
                                    DXCCNameTEMP = "HONDURAS"
                                Case "81"
                                    DXCCNameTEMP = "GERMANY"
                                Case "82"
                                    DXCCNameTEMP = "JAMAICA"
                                Case "84"
                                    DXCCNameTEMP = "MARTINIQUE"
                                Case "86"
                                    DXCCNameTEMP = "NICARAGUA"
                                Case "88"
                                    DXCCNameTEMP = "PANAMA"
                                Case "89"
                                    DXCCNameTEMP = "TURKS & CAICOS IS."
                                Case "90"
                                    DXCCNameTEMP = "TRINIDAD & TOBAGO"
                                Case "91"
                                    DXCCNameTEMP = "ARUBA"
                                Case "94"
                                    DXCCNameTEMP = "ANTIGUA & BARBUDA"
                                Case "95"
                                    DXCCNameTEMP = "DOMINICA"
                                Case "96"
                                    DXCCNameTEMP = "MONTSERRAT"
                                Case "97"
                                    DXCCNameTEMP = "ST. LUCIA"
                                Case "98"
                                    DXCCNameTEMP = "ST. VINCENT"
                                Case "99"
                                    DXCCNameTEMP = "GLORIOSO IS."
                                Case "100"
                                    DXCCNameTEMP = "ARGENTINA"
                                Case "101"
                                    DXCCNameTEMP = "GOA"
                                Case "103"
                                    DXCCNameTEMP = "GUAM"
                                Case "104"
                                    DXCCNameTEMP = "BOLIVIA"
                                Case "105"
                                    DXCCNameTEMP = "GUANTANAMO BAY"
                                Case "106"
                                    DXCCNameTEMP = "GUERNSEY"
                                Case "107"
                                    DXCCNameTEMP = "GUINEA"
                                Case "108"
                                    DXCCNameTEMP = "BRAZIL"
                                Case "109"
                                    DXCCNameTEMP = "GUINEA-BISSAU"
                                Case "110"
                                    DXCCNameTEMP = "HAWAII"
                                Case "111"
                                    DXCCNameTEMP = "HEARD I."
                                Case "112"
                                    DXCCNameTEMP = "CHILE"
                                Case "114"
                                    DXCCNameTEMP = "ISLE OF MAN"
                                Case "116"
                                    DXCCNameTEMP = "COLOMBIA"
                                Case "117"
                                    DXCCNameTEMP = "ITU HQ"
                                Case "118"
                                    DXCCNameTEMP = "JAN MAYEN"
                                Case "120"
                                    DXCCNameTEMP = "ECUADOR"
                                Case "122"
                                    DXCCNameTEMP = "JERSEY"
                                Case "123"
                                    DXCCNameTEMP = "JOHNSTON I."
                                Case "124"
                                    DXCCNameTEMP = "JUAN DE NOVA, EUROPA"
                                Case "125"
                                    DXCCNameTEMP = "JUAN FERNANDEZ IS."
                                Case "126"
                                    DXCCNameTEMP = "KALININGRAD"
                                Case "129"
                                    DXCCNameTEMP = "GUYANA"
                                Case "130"
                                    DXCCNameTEMP = "KAZAKHSTAN"
                                Case "131"
                                    DXCCNameTEMP = "KERGUELEN IS."
                                Case "132"
                                    DXCCNameTEMP = "PARAGUAY"
                                Case "133"
                                    DXCCNameTEMP = "KERMADEC IS."
                                Case "135"
                                    DXCCNameTEMP = "KYRGYZSTAN"
                                Case "136"
                                    DXCCNameTEMP = "PERU"
                                Case "137"
                                    DXCCNameTEMP = "REPUBLIC OF KOREA"
                                Case "138"
                                    DXCCNameTEMP = "KURE I."
                                Case "140"
                                    DXCCNameTEMP = "SURINAME"
                                Case "141"
                                    DXCCNameTEMP = "FALKLAND IS."
                                Case "142"
                                    DXCCNameTEMP = "LAKSHADWEEP IS."
                                Case "143"
                                    DXCCNameTEMP = "LAOS"
                                Case "144"
                                    DXCCNameTEMP = "URUGUAY"
                                Case "145"
                                    DXCCNameTEMP = "LATVIA"
                                Case "146"
                                    DXCCNameTEMP = "LITHUANIA"
                                Case "147"
                                    DXCCNameTEMP = "LORD HOWE I."
                                Case "148"
                                    DXCCNameTEMP = "VENEZUELA"
                                Case "149"
                                    DXCCNameTEMP = "AZORES"
                                Case "150"
                                    DXCCNameTEMP = "AUSTRALIA"
                                Case "152"
                                    DXCCNameTEMP = "MACAO"
                                Case "153"
                                    DXCCNameTEMP = "MACQUARIE I."
                                Case "157"
                                    DXCCNameTEMP = "NAURU"
                                Case "158"
                                    DXCCNameTEMP = "VANUATU"
                                Case "159"
                                    DXCCNameTEMP = "MALDIVES"
                                Case "160"
                                    DXCCNameTEMP = "TONGA"
                                Case "161"
                                    DXCCNameTEMP = "MALPELO I."
                                Case "162"
                                    DXCCNameTEMP = "NEW CALEDONIA"
                                Case "163"
                                    DXCCNameTEMP = "PAPUA NEW GUINEA"
                                Case "165"
                                    DXCCNameTEMP = "MAURITIUS"
                                Case "166"
                                    DXCCNameTEMP = "MARIANA IS."
                                Case "167"
                                    DXCCNameTEMP = "MARKET REEF"
                                Case "168"
                                    DXCCNameTEMP = "MARSHALL IS."
                                Case "169"
                                    DXCCNameTEMP = "MAYOTTE"
                                Case "170"
                                    DXCCNameTEMP = "NEW ZEALAND"
                                Case "171"
                                    DXCCNameTEMP = "MELLISH REEF"
                                Case "172"
                                    DXCCNameTEMP = "PITCAIRN I."
                                Case "173"
                                    DXCCNameTEMP = "MICRONESIA"
                                Case "174"
                                    DXCCNameTEMP = "MIDWAY I."
                                Case "175"
                                    DXCCNameTEMP = "FRENCH POLYNESIA"
                                Case "176"
                                    DXCCNameTEMP = "FIJI"
                                Case "177"
                                    DXCCNameTEMP = "MINAMI TORISHIMA"
                                Case "179"
                                    DXCCNameTEMP = "MOLDOVA"
                                Case "180"
                                    DXCCNameTEMP = "MOUNT ATHOS"
                                Case "181"
                                    DXCCNameTEMP = "MOZAMBIQUE"
                                Case "182"
                                    DXCCNameTEMP = "NAVASSA I."
                                Case "185"
                                    DXCCNameTEMP = "SOLOMON IS."
                                Case "187"
                                    DXCCNameTEMP = "NIGER"
                                Case "188"
                                    DXCCNameTEMP = "NIUE"
                                Case "189"
                                    DXCCNameTEMP = "NORFOLK I."
                                Case "190"
                                    DXCCNameTEMP = "SAMOA"
                                Case "191"
                                    DXCCNameTEMP = "NORTH COOK IS."
                                Case "192"
                                    DXCCNameTEMP = "OGASAWARA"
                                Case "195"
                                    DXCCNameTEMP = "ANNOBON I."
                                Case "196"
                                    DXCCNameTEMP = "PALESTINE"
                                Case "197"
                                    DXCCNameTEMP = "PALMYRA & JARVIS IS."
                                Case "199"
                                    DXCCNameTEMP = "PETER 1 I."
                                Case "201"
                                    DXCCNameTEMP = "PRINCE EDWARD & MARION IS."
                                Case "202"
                                    DXCCNameTEMP = "PUERTO RICO"
                                Case "203"
                                    DXCCNameTEMP = "ANDORRA"
                                Case "204"
                                    DXCCNameTEMP = "REVILLAGIGEDO"
                                Case "205"
                                    DXCCNameTEMP = "ASCENSION I."
                                Case "206"
                                    DXCCNameTEMP = "AUSTRIA"
                                Case "207"
                                    DXCCNameTEMP = "RODRIGUEZ I."
                                Case "209"
                                    DXCCNameTEMP = "BELGIUM"
                                Case "211"
                                    DXCCNameTEMP = "SABLE I."
                                Case "212"
                                    DXCCNameTEMP = "BULGARIA"
                                Case "213"
                                    DXCCNameTEMP = "SAINT MARTIN"
                                Case "214"
                                    DXCCNameTEMP = "CORSICA"
                                Case "215"
                                    DXCCNameTEMP = "CYPRUS"
                                Case "216"
                                    DXCCNameTEMP = "SAN ANDRES & PROVIDENCIA"
                                Case "217"
                                    DXCCNameTEMP = "SAN FELIX & SAN AMBROSIO"
                                Case "219"
                                    DXCCNameTEMP = "SAO TOME & PRINCIPE"
                                Case "221"
                                    DXCCNameTEMP = "DENMARK"
                                Case "222"
                                    DXCCNameTEMP = "FAROE IS."
                                Case "223"
                                    DXCCNameTEMP = "ENGLAND"
                                Case "224"
                                    DXCCNameTEMP = "FINLAND"
                                Case "225"
                                    DXCCNameTEMP = "SARDINIA"
                                Case "227"
                                    DXCCNameTEMP = "FRANCE"
                                Case "230"
                                    DXCCNameTEMP = "FEDERAL REPUBLIC OF GERMANY"
                                Case "232"
                                    DXCCNameTEMP = "SOMALIA"
                                Case "233"
                                    DXCCNameTEMP = "GIBRALTAR"
                                Case "234"
                                    DXCCNameTEMP = "SOUTH COOK IS."
                                Case "235"
                                    DXCCNameTEMP = "SOUTH GEORGIA I."
                                Case "236"
                                    DXCCNameTEMP = "GREECE"
                                Case "237"
                                    DXCCNameTEMP = "GREENLAND"
                                Case "238"
                                    DXCCNameTEMP = "SOUTH ORKNEY IS."
                                Case "239"
                                    DXCCNameTEMP = "HUNGARY"
                                Case "240"
                                    DXCCNameTEMP = "SOUTH SANDWICH IS."
                                Case "241"
                                    DXCCNameTEMP = "SOUTH SHETLAND IS."
                                Case "242"
                                    DXCCNameTEMP = "ICELAND"
                                Case "245"
                                    DXCCNameTEMP = "IRELAND"
                                Case "246"
                                    DXCCNameTEMP = "SOVEREIGN MILITARY ORDER OF MALTA"
                                Case "247"
                                    DXCCNameTEMP = "SPRATLY IS."
                                Case "248"
                                    DXCCNameTEMP = "ITALY"
                                Case "249"
                                    DXCCNameTEMP = "ST. KITTS & NEVIS"
                                Case "250"
                                    DXCCNameTEMP = "ST. HELENA"
                                Case "251"
                                    DXCCNameTEMP = "LIECHTENSTEIN"
                                Case "252"
                                    DXCCNameTEMP = "ST. PAUL I."
                                Case "253"
                                    DXCCNameTEMP = "ST. PETER & ST. PAUL ROCKS"
                                Case "254"
                                    DXCCNameTEMP = "LUXEMBOURG"
                                Case "256"
                                    DXCCNameTEMP = "MADEIRA IS."
                                Case "257"
                                    DXCCNameTEMP = "MALTA"
                                Case "258"
                                    DXCCNameTEMP = "SUMATRA"
                                Case "259"
                                    DXCCNameTEMP = "SVALBARD"
                                Case "260"
                                    DXCCNameTEMP = "MONACO"
                                Case "262"
                                    DXCCNameTEMP = "TAJIKISTAN"
                                Case "263"
                                    DXCCNameTEMP = "NETHERLANDS"
                                Case "264"
                                    DXCCNameTEMP = "TANGIER"
                                Case "265"
                                    DXCCNameTEMP = "NORTHERN IRELAND"
                                Case "266"
                                    DXCCNameTEMP = "NORWAY"
                                Case "269"
                                    DXCCNameTEMP = "POLAND"
                                Case "270"
                                    DXCCNameTEMP = "TOKELAU IS."
                                Case "272"
                                    DXCCNameTEMP = "PORTUGAL"
                                Case "273"
                                    DXCCNameTEMP = "TRINDADE & MARTIM VAZ IS."
                                Case "274"
                                    DXCCNameTEMP = "TRISTAN DA CUNHA & GOUGH I."
                                Case "275"
                                    DXCCNameTEMP = "ROMANIA"
                                Case "276"
                                    DXCCNameTEMP = "TROMELIN I."
                                Case "277"
                                    DXCCNameTEMP = "ST. PIERRE & MIQUELON"
                                Case "278"
                                    DXCCNameTEMP = "SAN MARINO"
                                Case "279"
                                    DXCCNameTEMP = "SCOTLAND"
                                Case "280"
                                    DXCCNameTEMP = "TURKMENISTAN"
                                Case "281"
                                    DXCCNameTEMP = "SPAIN"
                                Case "282"
                                    DXCCNameTEMP = "TUVALU"
                                Case "283"
                                    DXCCNameTEMP = "UK SOVEREIGN BASE AREAS ON CYPRUS"
                                Case "284"
                                    DXCCNameTEMP = "SWEDEN"
                                Case "285"
                                    DXCCNameTEMP = "VIRGIN IS."
                                Case "286"
                                    DXCCNameTEMP = "UGANDA"
                                Case "287"
                                    DXCCNameTEMP = "SWITZERLAND"
                                Case "288"
                                    DXCCNameTEMP = "UKRAINE"
                                Case "289"
                                    DXCCNameTEMP = "UNITED NATIONS HQ"
                                Case "291"
                                    DXCCNameTEMP = "UNITED STATES OF AMERICA"
                                Case "292"
                                    DXCCNameTEMP = "UZBEKISTAN"
                                Case "293"
                                    DXCCNameTEMP = "VIET NAM"
                                Case "294"
                                    DXCCNameTEMP = "WALES"
                                Case "295"
                                    DXCCNameTEMP = "VATICAN"
                                Case "296"
                                    DXCCNameTEMP = "SERBIA"
                                Case "297"
                                    DXCCNameTEMP = "WAKE I."
                                Case "298"
                                    DXCCNameTEMP = "WALLIS & FUTUNA IS."
                                Case "299"
                                    DXCCNameTEMP = "WEST MALAYSIA"
                                Case "301"
                                    DXCCNameTEMP = "W. KIRIBATI (GILBERT IS. )"
                                Case "302"
                                    DXCCNameTEMP = "WESTERN SAHARA"
                                Case "303"
                                    DXCCNameTEMP = "WILLIS I."
                                Case "304"
                                    DXCCNameTEMP = "BAHRAIN"
                                Case "305"
                                    DXCCNameTEMP = "BANGLADESH"
                                Case "306"
                                    DXCCNameTEMP = "BHUTAN"
                                Case "308"
                                    DXCCNameTEMP = "COSTA RICA"
                                Case "309"
                                    DXCCNameTEMP = "MYANMAR"
                                Case "312"
                                    DXCCNameTEMP = "CAMBODIA"
                                Case "315"
                                    DXCCNameTEMP = "SRI LANKA"
                                Case "318"
                                    DXCCNameTEMP = "CHINA"
                                Case "321"
                                    DXCCNameTEMP = "HONG KONG"
                                Case "324"
                                    DXCCNameTEMP = "INDIA"
                                Case "327"
                                    DXCCNameTEMP = "INDONESIA"
                                Case "330"
                                    DXCCNameTEMP = "IRAN"
                                Case "333"
                                    DXCCNameTEMP = "IRAQ"
                                Case "336"
                                    DXCCNameTEMP = "ISRAEL"
                                Case "339"
                                    DXCCNameTEMP = "JAPAN"
                                Case "342"
                                    DXCCNameTEMP = "JORDAN"
                                Case "344"
                                    DXCCNameTEMP = "DEMOCRATIC PEOPLE'S REP. OF KOREA"
                                Case "345"
                                    DXCCNameTEMP = "BRUNEI DARUSSALAM"
                                Case "348"
                                    DXCCNameTEMP = "KUWAIT"
                                Case "354"
                                    DXCCNameTEMP = "LEBANON"
                                Case "363"
                                    DXCCNameTEMP = "MONGOLIA"
                                Case "369"
                                    DXCCNameTEMP = "NEPAL"
                                Case "370"
                                    DXCCNameTEMP = "OMAN"
                                Case "372"
                                    DXCCNameTEMP = "PAKISTAN"
                                Case "375"
                                    DXCCNameTEMP = "PHILIPPINES"
                                Case "376"
                                    DXCCNameTEMP = "QATAR"
                                Case "378"
                                    DXCCNameTEMP = "SAUDI ARABIA"
                                Case "379"
                                    DXCCNameTEMP = "SEYCHELLES"
                                Case "381"
                                    DXCCNameTEMP = "SINGAPORE"
                                Case "382"
                                    DXCCNameTEMP = "DJIBOUTI"
                                Case "384"
                                    DXCCNameTEMP = "SYRIA"
                                Case "386"
                                    DXCCNameTEMP = "TAIWAN"
                                Case "387"
                                    DXCCNameTEMP = "THAILAND"
                                Case "390"
                                    DXCCNameTEMP = "TURKEY"
                                Case "391"
                                    DXCCNameTEMP = "UNITED ARAB EMIRATES"
                                Case "400"
                                    DXCCNameTEMP = "ALGERIA"
                                Case "401"
                                    DXCCNameTEMP = "ANGOLA"
                                Case "402"
                                    DXCCNameTEMP = "BOTSWANA"
                                Case "404"
                                    DXCCNameTEMP = "BURUNDI"
                                Case "406"
                                    DXCCNameTEMP = "CAMEROON"
                                Case "408"
                                    DXCCNameTEMP = "CENTRAL AFRICA"
                                Case "409"
                                    DXCCNameTEMP = "CAPE VERDE"
                                Case "410"
                                    DXCCNameTEMP = "CHAD"
                                Case "411"
                                    DXCCNameTEMP = "COMOROS"
                                Case "412"
                                    DXCCNameTEMP = "REPUBLIC OF THE CONGO"
                                Case "414"
                                    DXCCNameTEMP = "DEMOCRATIC REPUBLIC OF THE CONGO"
                                Case "416"
                                    DXCCNameTEMP = "BENIN"
                                Case "420"
                                    DXCCNameTEMP = "GABON"
                                Case "422"
                                    DXCCNameTEMP = "THE GAMBIA"
                                Case "424"
                                    DXCCNameTEMP = "GHANA"
                                Case "428"
                                    DXCCNameTEMP = "COTE D'IVOIRE"
                                Case "430"
                                    DXCCNameTEMP = "KENYA"
                                Case "432"
                                    DXCCNameTEMP = "LESOTHO"
                                Case "434"
                                    DXCCNameTEMP = "LIBERIA"
                                Case "436"
                                    DXCCNameTEMP = "LIBYA"
                                Case "438"
                                    DXCCNameTEMP = "MADAGASCAR"
                                Case "440"
                                    DXCCNameTEMP = "MALAWI"
                                Case "442"
                                    DXCCNameTEMP = "MALI"
                                Case "444"
                                    DXCCNameTEMP = "MAURITANIA"
                                Case "446"
                                    DXCCNameTEMP = "MOROCCO"
                                Case "450"
                                    DXCCNameTEMP = "NIGERIA"
                                Case "452"
                                    DXCCNameTEMP = "ZIMBABWE"
                                Case "453"
                                    DXCCNameTEMP = "REUNION I."
                                Case "454"
                                    DXCCNameTEMP = "RWANDA"
                                Case "456"
                                    DXCCNameTEMP = "SENEGAL"
                                Case "458"
                                    DXCCNameTEMP = "SIERRA LEONE"
                                Case "460"
                                    DXCCNameTEMP = "ROTUMA I."
                                Case "462"
                                    DXCCNameTEMP = "SOUTH AFRICA"
                                Case "464"
                                    DXCCNameTEMP = "NAMIBIA"
                                Case "466"
                                    DXCCNameTEMP = "SUDAN"
                                Case "468"
                                    DXCCNameTEMP = "SWAZILAND"
                                Case "470"
                                    DXCCNameTEMP = "TANZANIA"
                                Case "474"
                                    DXCCNameTEMP = "TUNISIA"
                                Case "478"
                                    DXCCNameTEMP = "EGYPT"
                                Case "480"
                                    DXCCNameTEMP = "BURKINA FASO"
                                Case "482"
                                    DXCCNameTEMP = "ZAMBIA"
                                Case "483"
                                    DXCCNameTEMP = "TOGO"
                                Case "489"
                                    DXCCNameTEMP = "CONWAY REEF"
                                Case "490"
                                    DXCCNameTEMP = "BANABA I. (OCEAN I.)"
                                Case "492"
                                    DXCCNameTEMP = "YEMEN"
                                Case "497"
                                    DXCCNameTEMP = "CROATIA"
                                Case "499"
                                    DXCCNameTEMP = "SLOVENIA"
                                Case "501"
                                    DXCCNameTEMP = "BOSNIA-HERZEGOVINA"
                                Case "502"
                                    DXCCNameTEMP = "MACEDONIA"
                                Case "503"
                                    DXCCNameTEMP = "CZECH REPUBLIC"
                                Case "504"
                                    DXCCNameTEMP = "SLOVAK REPUBLIC"
                                Case "505"
                                    DXCCNameTEMP = "PRATAS I."
                                Case "506"
                                    DXCCNameTEMP = "SCARBOROUGH REEF"
                                Case "507"
                                    DXCCNameTEMP = "TEMOTU PROVINCE"
                                Case "508"
                                    DXCCNameTEMP = "AUSTRAL I."
                                Case "509"
                                    DXCCNameTEMP = "MARQUESAS IS."
                                Case "510"
                                    DXCCNameTEMP = "PALESTINE"
                                Case "511"
                                    DXCCNameTEMP = "TIMOR-LESTE"
                                Case "512"
                                    DXCCNameTEMP = "CHESTERFIELD IS."
                                Case "513"
                                    DXCCNameTEMP = "DUCIE I."
                                Case "514"
                                    DXCCNameTEMP = "MONTENEGRO"
                                Case "515"
                                    DXCCNameTEMP = "SWAINS I."
                                Case "516"
                                    DXCCNameTEMP = "SAINT BARTHELEMY"
                                Case "517"
                                    DXCCNameTEMP = "CURACAO"
                                Case "518"
                                    DXCCNameTEMP = "ST MAARTEN"
                                Case "519"
                                    DXCCNameTEMP = "SABA & ST. EUSTATIUS"
                                Case "520"
                                    DXCCNameTEMP = "BONAIRE"
                                Case "521"
                                    DXCCNameTEMP = "SOUTH SUDAN (REPUBLIC OF)"
                            End Select
                            ' DXCCname is indexed like the other record arrays, so index QSOCount
                            ' ties the name to this record's callsign, band and position.
                            GlobalVariables.DXCCname(GlobalVariables.QSOCount) = DXCCNameTEMP
                        End If


                        ' IndexOf finds the first "CALL:" on the line. Any other tag whose name
                        ' ends in CALL and comes earlier would be read instead. With no match at
                        ' all, it returns −1.
                        CallPos = Temp.IndexOf("CALL:", 1, StrLen, StringComparison.OrdinalIgnoreCase)
                        CallPos = CallPos + 5
                        ' The length is a single digit, converted from the string implicitly.
                        ' Calls of ten or more characters do not fit this scheme.
                        CallLen = Temp.Substring(CallPos, 1)
                        CallPos = CallPos + 2
                        ' Callsign holds exactly CallLen characters, starting just after the ">".
                        GlobalVariables.Callsign(GlobalVariables.QSOCount) = Temp.Substring(CallPos, CallLen)

                        '-----------------Distance Calculation---------------------

                        Radius = 6371 ' Earth's radius in kilometers

                        ' LatCor and LonCor are in degrees, in the same convention as HomeLatCor
                        ' and HomeLongCor.
                        LatTempR = GlobalVariables.LatCor(GlobalVariables.QSOCount) * PI / 180
                        ' The home position is only read here, from GlobalVariables. This method
                        ' never sets it.
                        HomeLatRad = GlobalVariables.HomeLatCor * PI / 180

                        ' DeltaLat is home minus contact. Its sign does not matter, because only
                        ' the square of its sine is used. For two points on the equator 1° apart,
                        ' DeltaLat is 0, a = sin²(0.00873) ≈ 7.6e-5, c ≈ 0.01745 rad, and the
                        ' distance comes out at about 111.2 km.
                        DeltaLat = (GlobalVariables.HomeLatCor - GlobalVariables.LatCor(GlobalVariables.QSOCount)) * PI / 180

                        ' The sign is irrelevant here, because it is only used squared.
                        DeltaLon = (-(GlobalVariables.HomeLongCor - GlobalVariables.LonCor(GlobalVariables.QSOCount))) * PI / 180


                        ' Haversine: a = sin²(Δφ/2) + cosφ1·cosφ2·sin²(Δλ/2).
                        aCalc = Sin(DeltaLat / 2) * Sin(DeltaLat / 2) + _
                        Cos(LatTempR) * Cos(HomeLatRad) * Sin(DeltaLon / 2) * Sin(DeltaLon / 2)
                        ' c = 2·atan2(√a, √(1 − a)) is the central angle. Atan2 keeps it stable
                        ' near 0 and near antipodes.
                        cCalc = 2 * Atan2(Sqrt(aCalc), Sqrt(1 - aCalc))

                        ' The distance is in km, because Radius is 6371.
                        GlobalVariables.d(GlobalVariables.QSOCount) = Radius * cCalc

                        '-----------------Bearing Calculation---------------------

                        BearingX = Sin(((-GlobalVariables.LonCor(GlobalVariables.QSOCount) * PI / 180) + GlobalVariables.HomeLongCor * PI / 180)) * Cos(GlobalVariables.LatCor(GlobalVariables.QSOCount) * PI / 180)
                        ' Worked example: with home at 0°, 0° and a contact at LatCor 0, LonCor
                        ' −10, BearingX = sin(10°) ≈ 0.174 and BearingY = 0. Atan2 then gives π/2,
                        ' a bearing of 90°. So a negative LonCor lies east of home, which matches
                        ' its larger pixel value of about 421.
                        BearingY = Cos(GlobalVariables.HomeLatCor * PI / 180) * Sin(GlobalVariables.LatCor(GlobalVariables.QSOCount) * PI / 180) - Sin(GlobalVariables.HomeLatCor * PI / 180) _
                        * Cos(GlobalVariables.LatCor(GlobalVariables.QSOCount) * PI / 180) * Cos((-GlobalVariables.LonCor(GlobalVariables.QSOCount) * PI / 180) + GlobalVariables.HomeLongCor * PI / 180)

                        ' Initial great-circle bearing from home to the contact:
                        ' atan2(sinΔλ·cosφ2, cosφ1·sinφ2 − sinφ1·cosφ2·cosΔλ). Here Δλ is
                        ' HomeLongCor − LonCor, which equals the contact minus home in the
                        ' negated-longitude convention used by the path walk.
                        TempBearing = Atan2(BearingX, BearingY)
                        ' Dividing by π/180 converts radians to degrees. For example, π/2 becomes
                        ' 90.
                        BearingDeg = (TempBearing) / (PI / 180)
                        ' Folds (−180, 180] into [0, 360). For example, −45 becomes 315.
                        If BearingDeg < 0 Then
                            BearingDeg = 360 + (BearingDeg)
                        End If
                        ' The stored bearing is in degrees, clockwise from north, from 0 up to
                        ' just below 360.
                        GlobalVariables.bearing(GlobalVariables.QSOCount) = BearingDeg
                        '-----------------Path Calculation------------------------

                        PathLat = (GlobalVariables.HomeLatCor * PI / 180)
                        ' The path is walked in negated longitude, which is why 399 + degrees ×
                        ' 2.233 below lands on the same pixel as 399 − LonCor × 2.233 used for the
                        ' contact points. For example, home LonCor 10 starts the walk at −10°,
                        ' which maps to pixel 376.67 either way.
                        PathLon = (-GlobalVariables.HomeLongCor * PI / 180)

                        ' The distance walked is counted in km.
                        DistanceWalked = 0

                        ' r is the heading for the next 100 km step, in radians. It starts as the
                        ' home bearing and is replaced after every step.
                        r = BearingDeg * (PI / 180)
                        ' TargetKm is the haversine distance just stored, so the walk is sized by
                        ' the same distance that the record reports.
                        TargetKm = GlobalVariables.d(GlobalVariables.QSOCount)

                        ' count will scan the stored records from index 0 upward for one with the
                        ' same distance and bearing.
                        count = 0
                        ' The scan starts at index 0 and stops at the first earlier record with
                        ' exactly the same distance and bearing. It always stops at QSOCount at
                        ' the latest, because the current record matches itself. So count =
                        ' QSOCount means no earlier contact has this position, and only then is a
                        ' new path built.
                        Do Until GlobalVariables.d(GlobalVariables.QSOCount) = GlobalVariables.d(count) And GlobalVariables.bearing(GlobalVariables.QSOCount) = GlobalVariables.bearing(count)
                            ' Each pass moves to the next record index. Only exact equality of
                            ' both stored values ends the scan early.
                            count = count + 1
                        Loop
                        If count = GlobalVariables.QSOCount Then
                            ' The cap of 1000 steps × 100 km = 100,000 km is more than any
                            ' great-circle distance (about 20,000 km at most). The check at the
                            ' end of the loop is what normally stops it.
                            For CurvePoint = 1 To 1000
                                ' Once StepKm holds 100, each pass adds 100 km. For the 10°
                                ' equator example, TargetKm is about 1112, so the exit test first
                                ' passes when DistanceWalked reaches 1000, after the tenth point.
                                DistanceWalked = DistanceWalked + StepKm
                                ' Every step is a fixed 100 km, so the number of points grows with
                                ' the distance: about one point per 100 km.
                                StepKm = 100
                                ' Destination-point formula: move 100 km from (PathLat,
                                ' PathLon) along bearing r. The angular step is 100 / 6371 ≈
                                ' 0.0157 rad.
                                LatTempR = Asin(Sin(PathLat) * Cos((StepKm) / Radius) + Cos(PathLat) * Sin((StepKm) / Radius) * Cos(r))
                                ' Worked first step from 0°, 0° heading east (r = π/2): LatTempR
                                ' stays 0, and LonTempR2 = atan2(0.0157, cos 0.0157) ≈ 0.0157 rad
                                ' ≈ 0.9°. That maps to pixel 399 + 0.9 × 2.233 ≈ 401.
                                LonTempR2 = PathLon + Atan2(Sin(r) * Sin((StepKm) / Radius) * Cos(PathLat), Cos((StepKm) / Radius) - Sin(PathLat) * Sin(LatTempR))
                                ' This is the same Atan2 form as the home bearing, with the new
                                ' point as origin and the previous point as target. PathLon −
                                ' LonTempR2 is target minus origin in this negated-longitude
                                ' frame.
                                BearingX = Sin(PathLon - LonTempR2) * Cos(PathLat)
                                BearingY = Cos(LatTempR) * Sin(PathLat) - Sin(LatTempR) * Cos(PathLat) * Cos(PathLon - LonTempR2)
                                ' This is the bearing from the new point back to the previous one.
                                ' Adding 180° below turns it into the forward bearing at the new
                                ' point.
                                TempBearing = Atan2(BearingX, BearingY)

                                ' For example, a back bearing of −90° gives a forward bearing of
                                ' 90°.
                                ForwardDeg = TempBearing / (PI / 180) + 180
                                ' ForwardDeg falls between 0 and 360 without folding, which sine
                                ' and cosine do not mind. It is converted back to radians for the
                                ' next step. For example, a back bearing of 170° gives 350°.
                                TempBearing = (ForwardDeg) * (PI / 180)

                                ' Same north/south pixel mapping as for LAT/LNG records.
                                If (LatTempR / (PI / 180)) >= 0 Then
                                    ' Latitude is a Single, so the pixel value keeps its fraction
                                    ' here, unlike the CInt-rounded locator pixels.
                                    Latitude = 222 - ((LatTempR / (PI / 180)) * 2.22)
                                End If
                                If (LatTempR / (PI / 180)) < 0 Then
                                    ' Abs makes the southern degrees positive before scaling,
                                    ' mirroring the LAT/LNG branch.
                                    Latitude = Math.Abs(LatTempR / (PI / 180))
                                    Latitude = (222 + (Latitude * 2.22))
                                End If

                                ' Degrees to pixels in negated longitude. For example, −10° gives
                                ' 376.67.
                                Longitude = 399 + (LonTempR2 / (PI / 180)) * 2.233

                                ' The wrap uses 804 ≈ 360 × 2.233 (803.88), one full map width.
                                ' For example, −10 becomes 794.
                                If Longitude < 0 Then
                                    Longitude = 804 + (Longitude)
                                End If
                                If Longitude > 804 Then
                                    Longitude = (Longitude) - 804
                                End If

                                ' These arrays are indexed by path number, then point number.
                                ' Points start at 1.
                                Curves.CurveLat(Curves.reported, CurvePoint) = Latitude
                                ' CurvePoint runs from 1 to at most 1000, so each path uses point
                                ' slots 1 upward, and slot 0 of each path is never written here.
                                Curves.CurveLon(Curves.reported, CurvePoint) = Longitude

                                ' Each step restarts from the point just reached, using the
                                ' forward bearing recomputed there. This keeps the chain of 100 km
                                ' steps on the great circle rather than on a constant heading.
                                PathLat = LatTempR
                                ' PathLon accumulates without wrapping. Only the pixel value
                                ' computed from it is folded into the map width.
                                PathLon = LonTempR2
                                r = TempBearing

                                ' The walk stops once the distance covered passes TargetKm minus two
                                ' steps. A contact closer than 200 km therefore gets a single
                                ' point.
                                If DistanceWalked > TargetKm - 2 * StepKm Then Exit For
                            Next
                            ' The last point walked is kept as this path's endpoint.
                            Curves.Longit(Curves.reported) = Longitude
                            ' Latitude is likewise the pixel row of the last point walked, not the
                            ' contact's own row.
                            Curves.Latit(Curves.reported) = Latitude
                            ' The path carries the band of the record that created it. Later
                            ' records at the same position add no path and no band entry.
                            Curves.band(Curves.reported) = GlobalVariables.band(GlobalVariables.QSOCount)
                            ' reported counts the paths built so far. Paths are numbered from 0
                            ' while records start at 1, and the two numbers drift apart whenever a
                            ' record shares an earlier position.
                            Curves.reported += 1
                        End If

                        ' After a path is walked, Latitude and Longitude hold its last point, so
                        ' that point is what gets stored. Otherwise they still hold the contact's
                        ' own pixel position. For LAT/LNG records this is the only place Latit and
                        ' Longit are written.
                        GlobalVariables.Latit(GlobalVariables.QSOCount) = Latitude
                        GlobalVariables.Longit(GlobalVariables.QSOCount) = Longitude
                        ' The next record goes into the next slot.
                        GlobalVariables.QSOCount = GlobalVariables.QSOCount + 1
                    End If
                End If
            Loop
            ' QSOCount began at 1 and was stepped after each stored record, so it now equals the
            ' number of records stored, which is also the highest index used. It is 0 when nothing
            ' was stored.
            GlobalVariables.QSOCount = GlobalVariables.QSOCount - 1
            ' The reader is closed after the last line has been read.
            rd.Close()
            ' This replaces the progress text. The confirmed count includes only stored records
            ' whose line had the received-QSL tag.
            Label1.Text = "Number of QSOs: " & GlobalVariables.QSOCount & " - Confirmed QSOs: " & GlobalVariables.QSLCount
            ' Setting the text first lets the label take its new width before it is repositioned
            ' below.
            Label10.Text = "Upload Completed!"
            ' Keeps the label's right edge at x = 800 whatever the text's width.
            Label10.Location = New Point(800 - Label10.Width, 406)
            ' Label13 shows the full path of the log just loaded.
            Label13.Text = GlobalVariables.path
            ' By Mode reads the log named in the hidden Label2.
            Label2.Text = GlobalVariables.path
            ' Plotting is enabled only after a load has run through.
            PlotMapToolStripMenuItem.Enabled = True
            ' The FT8 plot item is switched off after every ADIF load, whatever state it had
            ' before.
            PlotFT8ToolStripMenuItem.Enabled = False
        End If

    End Sub

End Class
