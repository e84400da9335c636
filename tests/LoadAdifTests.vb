''' <summary>
''' Tests ADIF loading. With the home station set at 50 N 10 E, a three-record log is loaded and the
''' counts, status labels and per-record fields are checked. Those fields are the DXCC name,
''' coordinates from a grid or from LAT/LNG, distance and bearing, stored in Form1.GlobalVariables
''' from slot 1. A cancelled file choice shows a message and loads nothing.
''' </summary>
Public Class LoadAdifTests

    ' Home 50 N 10 E. JO31 maps to pixel (415, 107), that is 51.80 N and LonCor -7.17 (7.17 E):
    ' by the haversine 282.2 km away on a bearing of 316.3 degrees. Tags may be in lower case.
    Private ReadOnly Log() As String = {
        "<ADIF_VER:5>3.1.0 <EOH>",
        "<CALL:6>DL1ABC <BAND:3>20M <MODE:3>SSB <GRIDSQUARE:4>JO31 <DXCC:2>81 <QSL_RCVD:1>Y <EOR>",
        "<CALL:4>VK2X <BAND:3>15M <MODE:3>FT8 <LAT:5>-33.9 <LNG:5>151.2 <DXCC:3>150 <EOR>",
        "<call:4>G4LC <band:3>40M <gridsquare:4>IO92 <eor>"}

    <Fact>
    Public Sub LoadAdif_FromYourStation_ComputesEachRecord()
        WithMainWindow(
            Sub(main)
                ' A culture whose decimal separator is a dot.
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
                ' Before any log is loaded, the three plot and clear menus start disabled.
                Assert.False(Menu(main, "Plot ADIF").Enabled)
                Assert.False(Menu(main, "Plot FT8").Enabled)
                Assert.False(Menu(main, "Clear Map").Enabled)
                SetStation(main, "0X1HOME", "50", "10")
                Assert.Equal("0X1HOME", Text(main, "Label14"))

                LoadAdif(main, Log)

                ' Only the JO31 record carries QSL_RCVD Y, so one QSO counts as confirmed.
                Assert.Equal("Number of QSOs: 3 - Confirmed QSOs: 1", Text(main, "Label1"))
                Assert.Equal("Upload Completed!", Text(main, "Label10"))
                ' Label13 shows the full path of the chosen file, which was written to the temp
                ' folder.
                Assert.Equal(IO.Path.Combine(IO.Path.GetTempPath(), "test.adi"), Text(main, "Label13"))
                Assert.True(Menu(main, "Plot ADIF").Enabled)
                Assert.Equal("DL1ABC", Form1.GlobalVariables.Callsign(1))
                Assert.Equal("20M", Form1.GlobalVariables.band(1))
                Assert.Equal("GERMANY", Form1.GlobalVariables.DXCCname(1))
                Assert.Equal(51.8, Form1.GlobalVariables.LatCor(1), 2)
                Assert.Equal(-7.17, Form1.GlobalVariables.LonCor(1), 2)
                Assert.Equal(282.2, Form1.GlobalVariables.d(1), 1)
                Assert.Equal(316.3, Form1.GlobalVariables.bearing(1), 1)
                Assert.Equal("AUSTRALIA", Form1.GlobalVariables.DXCCname(2))
                ' The VK2X record has no grid, so its LAT and LNG values are stored as given,
                ' 151.2 staying positive.
                Assert.Equal(-33.9, Form1.GlobalVariables.LatCor(2), 3)
                Assert.Equal(151.2, Form1.GlobalVariables.LonCor(2), 3)
                Assert.Equal("G4LC", Form1.GlobalVariables.Callsign(3))
                Assert.Equal("40M", Form1.GlobalVariables.band(3))
                ' The third record uses lower-case tags and still loads, with IO92 giving 53.15 N.
                Assert.Equal(53.15, Form1.GlobalVariables.LatCor(3), 2)
            End Sub)
    End Sub

    <Fact>
    Public Sub LoadAdif_Cancelled_SaysNoFileAndLoadsNothing()
        WithMainWindow(
            Sub(main)
                Dim message As String = Nothing
                ' ChooseFile(Nothing) leaves the dialog with no file, as a cancel does; the
                ' handler then reads the message box text and presses OK.
                ClickAndAnswer(AddressOf Menu(main, "File", "Load ADIF").PerformClick, ChooseFile(Nothing),
                               Sub(box)
                                   message = MessageOf(box)
                                   Press(box, "OK")
                               End Sub)
                Assert.Equal("No File Selected!", message)
                ' After the cancel, the path label stays empty and Plot ADIF stays disabled.
                Assert.Equal("", Text(main, "Label13"))
                Assert.False(Menu(main, "Plot ADIF").Enabled)
            End Sub)
    End Sub

End Class
