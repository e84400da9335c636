<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's own Form1 the way a user does: through its menus, its dialogs and the
''' pixels it draws on the screen.
''' </summary>
Public Module Driver

    ''' <summary>
    ''' Runs a test on a thread of its own, with the program's default Form1 (My.Forms.Form1, the
    ''' instance its other forms write to) shown there. Every window is closed afterwards.
    ''' </summary>
    Public Sub WithMainWindow(ByVal test As Action(Of Form1))
        Dim failure As Exception = Nothing
        Dim runner As New Threading.Thread(
            Sub()
                Try
                    Dim myProject As Type = GetType(Form1).Assembly.GetType("WindowsApplication1.My.MyProject")
                    Dim forms As Object = myProject.GetProperty("Forms", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
                    Dim main As Form1 = forms.Form1
                    main.Show()
                    Settle()
                    test(main)
                Catch ex As Exception
                    failure = ex
                Finally
                    For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        open.Close()
                    Next
                    Settle()
                End Try
            End Sub)
        runner.SetApartmentState(Threading.ApartmentState.STA)
        runner.Start()
        runner.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Lets pending repaints and other window messages run.</summary>
    Public Sub Settle()
        For i As Integer = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(30)
        Next
    End Sub

    ''' <summary>The menu item reached by its captions, e.g. "File", "Load ADIF".</summary>
    Public Function Menu(ByVal main As Form, ByVal ParamArray captions() As String) As ToolStripMenuItem
        Dim items As ToolStripItemCollection = main.MainMenuStrip.Items
        Dim item As ToolStripMenuItem = Nothing
        For Each caption As String In captions
            item = items.OfType(Of ToolStripMenuItem)().Single(Function(m) m.Text = caption)
            items = item.DropDownItems
        Next
        Return item
    End Function

    Public Function Text(ByVal form As Form, ByVal name As String) As String
        Return form.Controls(name).Text
    End Function

    ''' <summary>
    ''' Clicks and answers the modal dialogs that the click opens, one answer each in turn: a
    ''' Timer started before the click ticks inside each dialog's loop.
    ''' </summary>
    Public Sub ClickAndAnswer(ByVal click As Action, ByVal ParamArray answers() As Action(Of Form))
        Dim answered As New List(Of Form)
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso Not answered.Contains(f))
                If dialog Is Nothing OrElse answered.Count = answers.Length Then Exit Sub
                answered.Add(dialog)
                answers(answered.Count - 1)(dialog)
            End Sub
        timer.Start()
        click()
        timer.Stop()
        Settle()
        Assert.Equal(answers.Length, answered.Count)
    End Sub

    ''' <summary>Answers a file dialog with the path, or cancels it when the path is Nothing.</summary>
    Public Function ChooseFile(ByVal path As String) As Action(Of Form)
        Return Sub(dialog)
                   If path IsNot Nothing Then Controls(dialog).OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = path
                   Press(dialog, If(path Is Nothing, "Cancel", "Open"))
               End Sub
    End Function

    Public Sub Press(ByVal form As Form, ByVal caption As String)
        Controls(form).OfType(Of Button)().First(Function(b) b.Text = caption).PerformClick()
    End Sub

    ''' <summary>The text of a message box (Mono keeps it in the box's own field).</summary>
    Public Function MessageOf(ByVal box As Form) As String
        Return box.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(box)
    End Function

    Public Function Controls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Controls(c)))
    End Function

    ''' <summary>Writes a log under the temporary folder and returns its full path.</summary>
    Public Function WriteLog(ByVal name As String, ByVal ParamArray lines() As String) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), name)
        IO.File.WriteAllLines(path, lines)
        Return path
    End Function

    Public Sub LoadAdif(ByVal main As Form1, ByVal ParamArray lines() As String)
        ClickAndAnswer(AddressOf Menu(main, "File", "Load ADIF").PerformClick, ChooseFile(WriteLog("test.adi", lines)))
    End Sub

    ''' <summary>Opens File > Your Station and fills its fields; returns the dialog.</summary>
    Public Function FillStation(ByVal main As Form1, ByVal callsign As String, ByVal latitude As String, ByVal longitude As String) As Form
        Menu(main, "File", "Your Station").PerformClick()
        Settle()
        Dim dialog As Form = Application.OpenForms.Cast(Of Form)().First(Function(f) f.Text = "Your Station")
        Dim boxes = Controls(dialog).OfType(Of TextBox)().OrderBy(Function(b) b.Top).ToList()
        boxes(0).Text = callsign
        boxes(1).Text = latitude
        boxes(2).Text = longitude
        Return dialog
    End Function

    Public Sub SetStation(ByVal main As Form1, ByVal callsign As String, ByVal latitude As String, ByVal longitude As String)
        Press(FillStation(main, callsign, latitude, longitude), "OK")
        Settle()
    End Sub

    ''' <summary>The colour on the screen at a pixel of the form's client area.</summary>
    Public Function PixelAt(ByVal form As Form, ByVal x As Integer, ByVal y As Integer) As Color
        Using shot As New Bitmap(1, 1)
            Using g As Graphics = Graphics.FromImage(shot)
                g.CopyFromScreen(form.PointToScreen(New Point(x, y)), Point.Empty, New Size(1, 1))
            End Using
            Return shot.GetPixel(0, 0)
        End Using
    End Function

    Public Sub AssertPixel(ByVal expected As Color, ByVal form As Form, ByVal x As Integer, ByVal y As Integer)
        Assert.Equal(expected.ToArgb().ToString("X"), PixelAt(form, x, y).ToArgb().ToString("X"))
    End Sub

End Module
