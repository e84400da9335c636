''' <summary>
''' Tests the Plot ADIF menu: station dots in band colours with the home marker, great-circle paths,
''' clicking a dot for its details, Clear Map, and the band and mode filters. Each test loads a log,
''' plots through a menu path, then reads map pixels at the positions that the load stored in
''' Form1.GlobalVariables.Longit and Latit, so loading must come before plotting and plotting before
''' clicks. The colours seen are 20M Fuchsia, 40M Blue, 15M MediumPurple and 70CM Aqua. Gray shows a
''' spot where nothing is drawn.
''' </summary>
Public Class PlotAdifTests

    ' Home 50 N 10 E; DL1ABC 20M at JO31, K1AB 40M at FN42 and VK2X 15M by LAT/LNG.
    Private ReadOnly Log() As String = {
        "<CALL:6>DL1ABC <BAND:3>20M <GRIDSQUARE:4>JO31 <DXCC:2>81 <CONT:2>EU <CQZ:2>14 <ITUZ:2>28 <QSL_RCVD:1>Y <EOR>",
        "<CALL:4>K1AB <BAND:3>40M <GRIDSQUARE:4>FN42 <DXCC:3>291 <EOR>",
        "<CALL:4>VK2X <BAND:3>15M <LAT:5>-33.9 <LNG:5>151.2 <DXCC:3>150 <EOR>"}

    ''' <summary>
    ''' Reads the pixel at the map position stored for the given record, counted from 1.
    ''' </summary>
    Private Sub AssertStation(ByVal expected As Color, ByVal main As Form1, ByVal record As Integer)
        AssertPixel(expected, main, Form1.GlobalVariables.Longit(record), Form1.GlobalVariables.Latit(record))
    End Sub

    Private Sub ClickMap(ByVal main As Form1, ByVal x As Integer, ByVal y As Integer)
        ' Control.OnMouseClick is protected, so it is invoked by reflection with a single left
        ' click at (x, y), raising the form's MouseClick as a real click would.
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    <Fact>
    Public Sub StationsLocations_DrawsEachContactInItsBandColourAndHome()
        WithMainWindow(
            Sub(main)
                SetStation(main, "0X1HOME", "50", "10")
                LoadAdif(main, Log)
                Menu(main, "Plot ADIF", "All QSOs", "Stations' Locations").PerformClick()

                ' Records 1 to 3 are on 20M, 40M and 15M; VK2X is placed from LAT/LNG rather than
                ' a grid.
                AssertStation(Color.Fuchsia, main, 1)
                AssertStation(Color.Blue, main, 2)
                AssertStation(Color.MediumPurple, main, 3)
                ' Home: row 222 - 50 * 2.22 = 111, column 399 + 10 * 2.233 = 421.
                AssertPixel(Color.DarkTurquoise, main, 421, 111)
                Assert.Equal("Number of QSOs: 3 - Number of Confirmed QSOs: 1", Text(main, "Label1"))
                Assert.True(Menu(main, "Clear Map").Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub GreatCircleLines_DrawsPathsOfTheLoadedLogEndingInEachContactsBandColour()
        WithMainWindow(
            Sub(main)
                SetStation(main, "0X1HOME", "50", "10")
                ' A first log with one record is loaded and its pixel kept, so the check below can
                ' show that the second load replaces it.
                LoadAdif(main, "<CALL:5>VK3AB <BAND:3>10M <GRIDSQUARE:4>QF56 <EOR>")
                Dim earlierLog As New Point(Form1.GlobalVariables.Longit(1), Form1.GlobalVariables.Latit(1))
                ' Paths leave home east, west and south, so none crosses another's endpoint.
                LoadAdif(main,
                    "<CALL:5>JA1AB <BAND:3>20M <GRIDSQUARE:4>PM95 <EOR>",
                    "<CALL:4>K1AB <BAND:3>40M <GRIDSQUARE:4>FN42 <EOR>",
                    "<CALL:4>ZS1A <BAND:3>15M <LAT:5>-33.9 <LNG:5>-18.4 <EOR>")
                Menu(main, "Plot ADIF", "All QSOs", "Great Circle Lines").PerformClick()

                ' Each path ends in its station's band colour: JA1AB on 20M, K1AB on 40M and ZS1A
                ' on 15M.
                AssertStation(Color.Fuchsia, main, 1)
                AssertStation(Color.Blue, main, 2)
                AssertStation(Color.MediumPurple, main, 3)
                ' The path to FN42 walks 100 km steps; its first point lies on the way.
                AssertPixel(Color.WhiteSmoke, main, Form1.Curves.CurveLon(1, 1), Form1.Curves.CurveLat(1, 1))
                ' The spot of the earlier log's station stays Gray, so only the log now loaded is
                ' drawn.
                AssertPixel(Color.Gray, main, earlierLog.X, earlierLog.Y)
                Assert.Equal("Plotting Completed!", Text(main, "Label1"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ClickOnPlottedStation_ShowsItsDetails_AndOnEmptyMapNone()
        WithMainWindow(
            Sub(main)
                SetStation(main, "0X1HOME", "50", "10")
                LoadAdif(main, Log)
                Menu(main, "Plot ADIF", "All QSOs", "Stations' Locations").PerformClick()

                ' A click on DL1ABC's dot lists it and fills the detail labels from its record.
                ClickMap(main, Form1.GlobalVariables.Longit(1), Form1.GlobalVariables.Latit(1))
                Assert.StartsWith("Some station(s) in the selected Grid: DL1ABC ", Text(main, "Label1"))
                ' Distance 282.2 and bearing 316.3 are shown as whole numbers, 282 and 316.
                Assert.Equal("Dist: 282km | Bear: 316deg", Text(main, "Label10"))
                Assert.Equal("GERMANY | Worked on: 20M ", Text(main, "Label11"))
                ' These values come from the record's CONT, CQZ and ITUZ tags.
                Assert.Equal("Continent: EU - CQ Zone: 14 - ITU Zone: 28", Text(main, "Label12"))

                ' Point (10, 400) holds no station, so Label1 says none and Label11 is emptied.
                ClickMap(main, 10, 400)
                Assert.Equal("No Stations selected!", Text(main, "Label1"))
                Assert.Equal("", Text(main, "Label11"))

                ' A station listed after a repeated callsign under the same click, at JO31 (415, 107).
                LoadAdif(main,
                    "<CALL:5>0A1AA <BAND:3>20M <GRIDSQUARE:4>JO31 <EOR>",
                    "<CALL:5>0A1AA <BAND:3>40M <GRIDSQUARE:4>JO31 <EOR>",
                    "<CALL:5>0A1AA <BAND:3>15M <GRIDSQUARE:4>JO31 <EOR>",
                    "<CALL:5>0B1BB <BAND:3>20M <GRIDSQUARE:4>JO31 <EOR>")
                ClickMap(main, 415, 107)
                ' 0B1BB must appear even though three records of 0A1AA come before it at the same
                ' grid.
                Assert.Contains(" 0B1BB ", Text(main, "Label1"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ClearMap_WipesDotsAndDetails_AndDisablesItself()
        WithMainWindow(
            Sub(main)
                LoadAdif(main, Log)
                Menu(main, "Plot ADIF", "All QSOs", "Stations' Locations").PerformClick()
                AssertStation(Color.Fuchsia, main, 1)

                Menu(main, "Clear Map").PerformClick()
                ' Settle is called before the pixel is read back.
                Settle()

                ' After clearing, the station's pixel is back to Gray and the detail labels are
                ' empty.
                AssertStation(Color.Gray, main, 1)
                Assert.Equal("", Text(main, "Label10"))
                Assert.Equal("", Text(main, "Label12"))
                Assert.False(Menu(main, "Clear Map").Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub ByBand_PlotsOnlyThatBandsStationsInItsColour()
        WithMainWindow(
            Sub(main)
                LoadAdif(main,
                    "<CALL:6>DL1ABC <BAND:3>20M <GRIDSQUARE:4>JO31 <QSL_RCVD:1>Y <EOR>",
                    "<CALL:4>K1AB <BAND:4>70CM <GRIDSQUARE:4>FN42 <EOR>",
                    "<CALL:5>JA1AB <BAND:2>2M <GRIDSQUARE:4>PM95 <EOR>")

                ' With the 20m filter, only DL1ABC is drawn; K1AB on 70CM stays Gray.
                Menu(main, "Plot ADIF", "By Band", "20m").PerformClick()
                AssertStation(Color.Fuchsia, main, 1)
                AssertStation(Color.Gray, main, 2)

                Menu(main, "Plot ADIF", "By Band", "70cm").PerformClick()
                ' The 70cm item draws K1AB in Aqua, while JA1AB on 2M stays undrawn.
                AssertStation(Color.Aqua, main, 2)
                AssertStation(Color.Gray, main, 3)
                ' This label counts the whole log, three QSOs with one confirmed, not just the
                ' filtered band.
                Assert.Equal("Number of QSOs: 3 - Number of Confirmed QSOs: 1", Text(main, "Label1"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ByMode_EachItemPlotsItsModesRecordsFromTheLoadedLog()
        WithMainWindow(
            Sub(main)
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
                ' Pixels: column 399 - LNG * 2.233, row 222 - LAT * 2.22.
                LoadAdif(main,
                    "<CALL:5>0A1CW <BAND:3>20M <MODE:2>CW <LAT:4>40.0 <LNG:5>-20.0 <QSL_RCVD:1>Y <EOR>",
                    "<CALL:6>0B1SSB <BAND:3>40M <MODE:3>SSB <LAT:4>10.0 <LNG:4>60.0 <EOR>",
                    "<CALL:6>0C1FT8 <BAND:3>15M <MODE:3>FT8 <LAT:5>-20.0 <LNG:5>-80.0 <EOR>")
                ' Worked from the formula: CW at LAT 40, LNG -20 gives 399 + 44.66 = 444 and 222 -
                ' 88.8 = 133; SSB at 10, 60 gives 265 and 200; FT8 at -20, -80 gives 578 and 266.
                Dim cw As New Point(444, 133), ssb As New Point(265, 200), ft8 As New Point(578, 266)

                Menu(main, "Plot ADIF", "By Mode", "CW").PerformClick()
                AssertPixel(Color.DarkTurquoise, main, cw.X, cw.Y)
                AssertPixel(Color.Gray, main, ssb.X, ssb.Y)
                ' Unlike the band filter, the mode items count only the matching records.
                Assert.Equal("Number of QSOs: 1 - Number of Confirmed QSOs: 1", Text(main, "Label1"))

                Menu(main, "Plot ADIF", "By Mode", "SSB").PerformClick()
                AssertPixel(Color.Gold, main, ssb.X, ssb.Y)
                AssertPixel(Color.Gray, main, ft8.X, ft8.Y)
                Assert.Equal("Number of QSOs: 1 - Number of Confirmed QSOs: 0", Text(main, "Label1"))

                Menu(main, "Plot ADIF", "By Mode", "Digital").PerformClick()
                AssertPixel(Color.OrangeRed, main, ft8.X, ft8.Y)
                ' The SSB dot from the previous item is still Gold, so a mode plot draws over
                ' earlier dots rather than clearing them.
                AssertPixel(Color.Gold, main, ssb.X, ssb.Y)
                Assert.Equal("Number of QSOs: 1 - Number of Confirmed QSOs: 0", Text(main, "Label1"))
            End Sub)
    End Sub

End Class
