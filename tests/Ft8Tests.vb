''' <summary>
''' Tests the FT8 log loader and the FT8 plot. A five-line decoded log is loaded through the File
''' menu, then the grids, reports and map pixels stored in Form1.GlobalVariables are checked, with
''' slots counted from 1. The repeated JO31 keeps one slot and its higher report, -15 over -20, so
''' NextGrid ends at 3. Plotting then colours the two stored grids by report.
''' </summary>
Public Class Ft8Tests

    ' JO31 at -20, FN42 at 10, JO31 again at -15 (higher, so kept), then an RR73 sign-off, which
    ' is no grid, and a line too short for a grid. Reports end at column 36.
    Private ReadOnly Log() As String = {
        "231201_123000    14.074 Rx FT8    -20  0.2 1234 CQ DL1ABC JO31",
        "231201_123015    14.074 Rx FT8     10  0.1 1500 CQ K1ABC FN42",
        "231201_123030    14.074 Rx FT8    -15  0.2 1234 K1ABC DL1ABC JO31",
        "231201_123045    14.074 Rx FT8     -5  0.1 1500 DL1ABC K1ABC RR73",
        "73"}

    ''' <summary>
    ''' The Log lines are written to test.txt, and that file is chosen in the dialog that the menu
    ''' click opens.
    ''' </summary>
    Private Sub LoadFt8(ByVal main As Form1)
        ClickAndAnswer(AddressOf Menu(main, "File", "Load FT8 Log").PerformClick, ChooseFile(WriteLog("test.txt", Log)))
    End Sub

    <Fact>
    Public Sub LoadFt8Log_StoresEachGridOnceWithItsBestReport()
        WithMainWindow(
            Sub(main)
                LoadAdif(main, "<CALL:6>DL1ABC <BAND:3>20M <GRIDSQUARE:4>JO31 <EOR>")
                LoadFt8(main)

                ' The count covers all five lines, including the RR73 sign-off and the short line,
                ' though only two grids are stored.
                Assert.Equal("Number of loaded records: 5", Text(main, "Label1"))
                Assert.Equal(3, Form1.GlobalVariables.NextGrid)
                Assert.Equal("JO31", Form1.GlobalVariables.Grid(1))
                Assert.Equal("FN42", Form1.GlobalVariables.Grid(2))
                Assert.Equal(-15.0F, Form1.GlobalVariables.Report(1))
                Assert.Equal(10.0F, Form1.GlobalVariables.Report(2))
                ' JO31: column 402 + 13, row 400 - 333 - 2 + 42.218.
                Assert.Equal(415.0F, Form1.GlobalVariables.Longit(1))
                Assert.Equal(107.0F, Form1.GlobalVariables.Latit(1))
                ' Plot ADIF is disabled once the FT8 log loads, even though an ADIF log was loaded
                ' first.
                Assert.False(Menu(main, "Plot ADIF").Enabled)
                Assert.True(Menu(main, "Plot FT8").Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub AllRecords_ColoursEachStoredGridByReport()
        WithMainWindow(
            Sub(main)
                LoadFt8(main)
                Menu(main, "Plot FT8", "All Records").PerformClick()

                Assert.Equal("Total Number of Plotted Grids: 2", Text(main, "Label1"))
                ' JO31 with -15 is drawn Blue and FN42 with 10 is drawn DarkOrange, at their
                ' stored pixels.
                AssertPixel(Color.Blue, main, 415, 107)
                AssertPixel(Color.DarkOrange, main, Form1.GlobalVariables.Longit(2), Form1.GlobalVariables.Latit(2))
                Assert.True(Menu(main, "Clear Map").Enabled)
            End Sub)
    End Sub

End Class
