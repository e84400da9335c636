''' <summary>
''' Tests the station dialog, the About box and Exit. A station entry without a latitude is refused
''' with a message, the dialog stays open, and the home values from the earlier entry are kept. The
''' About labels must contain each " - "-separated part of the main window caption, and Exit
''' disposes the main window.
''' </summary>
Public Class WindowTests

    <Fact>
    Public Sub YourStation_WithoutLatitude_SaysSoAndKeepsHome()
        WithMainWindow(
            Sub(main)
                SetStation(main, "0X1HOME", "50", "10")
                ' Latitude is left blank while the callsign and longitude are filled in.
                Dim dialog As Form = FillStation(main, "0Y2AWAY", "", "-70")
                Dim message As String = Nothing
                ClickAndAnswer(Sub() Press(dialog, "OK"),
                               Sub(box)
                                   message = MessageOf(box)
                                   Press(box, "OK")
                               End Sub)

                Assert.Equal("Enter Callsign, Latitude and Longitude!", message)
                Assert.True(dialog.Visible)
                Assert.Equal("0X1HOME", Form1.GlobalVariables.HomeCallsign)
                Assert.Equal(50.0F, Form1.GlobalVariables.HomeLatCor)
                ' The home longitude of 10 E is stored as -10, the same negated form used for
                ' LonCor.
                Assert.Equal(-10.0F, Form1.GlobalVariables.HomeLongCor)
                Assert.Equal(111.0F, Form1.GlobalVariables.HomeLat, 3)
                ' Home pixels: row 222 - 50 * 2.22 = 111 and column 399 + 10 * 2.233 = 421.33.
                Assert.Equal(421.33F, Form1.GlobalVariables.HomeLong, 3)
                Assert.Equal("0X1HOME", Text(main, "Label14"))
            End Sub)
    End Sub

    <Fact>
    Public Sub About_ShowsNameVersionAuthorsAndWebAddressFromTheCaption()
        WithMainWindow(
            Sub(main)
                Menu(main, "About").PerformClick()
                Settle()
                Dim about As Form = Application.OpenForms.Cast(Of Form)().First(Function(f) f.Text = "About")
                Dim shown As String = String.Join(" ", Controls(about).OfType(Of Label)().Select(Function(l) l.Text))
                ' Every piece of the caption, split on " - ", must appear somewhere in the joined
                ' label texts.
                For Each part As String In main.Text.Split({" - "}, StringSplitOptions.None)
                    Assert.Contains(part, shown)
                Next

                Press(about, "OK")
                Settle()
                ' Pressing OK hides the About box.
                Assert.False(about.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub Exit_ClosesTheMainWindow()
        WithMainWindow(
            Sub(main)
                Menu(main, "File", "Exit").PerformClick()
                Settle()
                Assert.True(main.IsDisposed)
            End Sub)
    End Sub

End Class
