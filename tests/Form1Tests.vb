''' <summary>
''' Tests drive a Form1 through its controls and, via reflection, its protected On* event methods,
''' then check its text boxes, opacity and the lines appended to a temp log file whose path is
''' passed in the IEXPLORE_LOG environment variable. The form's browser starts and close requests
''' show up as "started:" and "asked to close:" lines in that file. Message-pumping helpers keep the
''' form responsive while tests wait: WaitUntil polls, Browser waits for a line count, and
''' MessageBoxCaption closes a modal box from a timer tick. Dispose closes the form if it is still
''' open and deletes the log.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly Log As String = Path.GetTempFileName()
    Private ReadOnly Window As Form1

    Public Sub New()
        ' This must come before the form is built, because the startup line "started: no address"
        ' is expected in this file as soon as the form exists.
        Environment.SetEnvironmentVariable("IEXPLORE_LOG", Log)
        Window = New Form1()
        ShowActive(Window)
    End Sub

    ' Handles window messages until done returns True or the seconds have passed.
    Private Sub WaitUntil(ByVal done As Func(Of Boolean), ByVal seconds As Integer)
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        ' The condition is tested before the first pass, so a done that is already True returns
        ' without pumping; on timeout the loop just ends and the caller gets no signal.
        Do Until done() Or Date.Now >= deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ' Shows form and waits until it is the active form.
    Private Sub ShowActive(ByVal target As Form)
        target.Show()
        WaitUntil(Function() Form.ActiveForm Is target, 10)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The guard is needed because ExitClosesBrowserAndEndsProgram leaves the form already
        ' disposed.
        If Not Window.IsDisposed Then Window.Close()
        File.Delete(Log)
    End Sub

    ' The lines the browser stand-in recorded, once there are at least count of them.
    Private Function Browser(ByVal count As Integer) As String()
        ' Browser(0) returns at once; if fewer lines arrive within 5 s, the short result is
        ' returned, so the test's own assertion fails.
        WaitUntil(Function() File.ReadAllLines(Log).Length >= count, 5)
        ' The pause lets late lines arrive, which is how PreviousStepsDownAndStopsAtZero shows
        ' that no extra line was written.
        Threading.Thread.Sleep(200)
        Return File.ReadAllLines(Log)
    End Function

    ' Runs action, closes the message box it shows and returns that box's caption.
    Private Function MessageBoxCaption(ByVal action As Action) As String
        Dim caption As String = Nothing
        ' The Windows Forms timer ticks on the UI thread, and a modal message box pumps messages,
        ' so the tick runs while action is still blocked. Any open form other than Window is taken
        ' to be the box.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot Window)
                                   If box IsNot Nothing Then
                                       caption = box.Text
                                       box.Close()
                                   End If
                               End Sub
        timer.Start()
        action()
        timer.Dispose()
        Return caption
    End Function

    Private Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        ' GetMethod looks the method up by name alone; invoking it raises the event without real
        ' input or focus.
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {e})
    End Sub

    <Fact>
    Public Sub StartShowsComposedAddressAndOpensBrowser()
        ' The address is TextBox3, TextBox1 and TextBox4 joined; later tests show the defaults are
        ' 2003 and ".jpg".
        Assert.Equal("http://www.sample-tools.example/MVP_2003.jpg", Window.TextBox2.Text)
        Assert.Equal({"started: no address"}, Browser(1))
    End Sub

    <Fact>
    Public Sub AboutShowsBox()
        Assert.StartsWith("About", MessageBoxCaption(AddressOf Window.MenuItem2.PerformClick))
    End Sub

    <Fact>
    Public Sub NextStepsUpAndLoads()
        ' Each step logs a close for the previous address and then a start, so 2003 -> 2004 gives
        ' three lines in all.
        Window.Button1.PerformClick()
        Assert.Equal("2004", Window.TextBox1.Text)
        Assert.Equal({"started: no address", "asked to close: no address",
                      "started: http://www.sample-tools.example/MVP_2004.jpg"}, Browser(3))
    End Sub

    <Fact>
    Public Sub PreviousStepsDownAndStopsAtZero()
        Window.Button2.PerformClick()
        Assert.Equal("started: http://www.sample-tools.example/MVP_2002.jpg", Browser(3).Last())
        Window.TextBox1.Text = "0"
        ' At 0, Previous shows a box and neither steps nor logs, so the count stays 3.
        Assert.Contains("IncrementalOpenWebPage", MessageBoxCaption(AddressOf Window.Button2.PerformClick))
        Assert.Equal("0", Window.TextBox1.Text)
        Assert.Equal(3, Browser(3).Length)
    End Sub

    <Fact>
    Public Sub LoadAndEnterLoadComposedAddress()
        Window.TextBox3.Text = "http://a.example/p"
        Window.Button3.PerformClick()
        Assert.Equal("started: http://a.example/p2003.jpg", Browser(3).Last())
        For Each box As TextBox In {Window.TextBox1, Window.TextBox3, Window.TextBox4}
            Dim count As Integer = Browser(0).Length
            ' Chr(Keys.Enter) is carriage return (13); each Enter adds a close and a start line,
            ' hence count + 2.
            Raise(box, "OnKeyPress", New KeyPressEventArgs(Chr(Keys.Enter)))
            Assert.Equal("started: http://a.example/p2003.jpg", Browser(count + 2).Last())
        Next
    End Sub

    <Fact>
    Public Sub EditingPartsRecomposesAddress()
        Window.TextBox3.Text = "http://a.example/p"
        Window.TextBox4.Text = ".png"
        Assert.Equal("http://a.example/p2003.png", Window.TextBox2.Text)
        ' Only digits are kept: "7x" gives 7, while "-5" and "abc" give 0.
        For Each entry In {({"7x", "7"}), ({"-5", "0"}), ({"abc", "0"})}
            Window.TextBox1.Text = entry(0)
            Assert.Equal(entry(1), Window.TextBox1.Text)
        Next
        ' A value above Integer.MaxValue shows a box and is clamped to 2147483647.
        Assert.Contains("IncrementalOpenWebPage", MessageBoxCaption(Sub() Window.TextBox1.Text = "99999999999"))
        Assert.Equal("http://a.example/p2147483647.png", Window.TextBox2.Text)
        Assert.Contains("IncrementalOpenWebPage", MessageBoxCaption(AddressOf Window.Button1.PerformClick))
        ' Editing the parts never logged anything, so only the startup line is present.
        Assert.Equal(1, Browser(1).Length)
    End Sub

    <Fact>
    Public Sub DropSplitsAddress()
        Assert.True(Window.AllowDrop)
        ' A drop splits at the digit run, and leading zeros are dropped ("0815" -> "815"). With no
        ' digits the whole text becomes the prefix, the number 0 and the suffix empty.
        For Each entry In {({"http://img.example/gallery/pic_0815_large.png", "http://img.example/gallery/pic_", "815", "_large.png"}),
                           ({"http://img.example/12", "http://img.example/", "12", ""}),
                           ({"http://img.example/", "http://img.example/", "0", ""})}
            Dim drop As New DragEventArgs(New DataObject(DataFormats.Text, entry(0)), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
            Raise(Window, "OnDragEnter", drop)
            Assert.Equal(DragDropEffects.Copy, drop.Effect)
            Raise(Window, "OnDragDrop", drop)
            Assert.Equal(entry.Skip(1), {Window.TextBox3.Text, Window.TextBox1.Text, Window.TextBox4.Text})
        Next
        ' A bitmap carries no text, so DragEnter leaves the effect None, and dropping it anyway
        ' shows a box.
        Dim noText As New DragEventArgs(New DataObject(DataFormats.Bitmap, New Drawing.Bitmap(1, 1)), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        Raise(Window, "OnDragEnter", noText)
        Assert.Equal(DragDropEffects.None, noText.Effect)
        Assert.Contains("IncrementalOpenWebPage", MessageBoxCaption(Sub() Raise(Window, "OnDragDrop", noText)))
    End Sub

    <Fact>
    Public Sub ScrollSetsOpacity()
        Window.TrackBar1.Value = 6
        Raise(Window.TrackBar1, "OnScroll", EventArgs.Empty)
        ' The form's opacity is the track bar value divided by 10, so 6 gives 0.6.
        Assert.Equal(0.6, Window.Opacity, 2)
        ' A mouse wheel over the track bar scrolls it while another window is active.
        Using other As New Form()
            ShowActive(other)
            Window.TrackBar1.Value = 4
            Raise(Window.TrackBar1, "OnScroll", EventArgs.Empty)
            Assert.Equal(0.4, Window.Opacity, 2)
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesBrowserAndEndsProgram()
        Window.Button1.PerformClick()
        ' Waiting for the three lines makes the fourth line the close request from Exit.
        Browser(3)
        Window.MenuItem8.PerformClick()
        Assert.True(Window.IsDisposed)
        Assert.Equal("asked to close: http://www.sample-tools.example/MVP_2004.jpg", Browser(4).Last())
    End Sub
End Class
