' Drives the real Form1 as the program joins it: shown so that Form1_Load runs, a data file
' read through OpenFileDialog1.FileName, and the timer pumped until the frame is drawn.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Form1Tests
    Implements IDisposable

    ' Three years (2, 0 and 3 trees of plant types 1, 1, 1, 3 and 14); the largest coordinate 47.86 gives Side_length 48.
    Private Shared ReadOnly Stand As String() = {
        "2",
        "10,10,10,10,5,4,0.6,3,1",
        "47.86,20,47,20,6,5,0.8,4,1",
        "0",
        "3",
        "30,30,30,30,8,6,1,5,1",
        "20,35,20,35,7,5,0.8,4,3",
        "35,15,35,15,4,3,0.5,2,14"}

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so each test gets its own Form1,
    ''' shown by the constructor and disposed by Dispose.
    ''' </summary>
    Private ReadOnly form As New Form1()
    ''' <summary>
    ''' Every test writes this same temporary file, one reason the assembly turns off parallel test
    ''' runs.
    ''' </summary>
    Private ReadOnly dataFile As String = Path.Combine(Path.GetTempPath(), "forest_stand.txt")

    Public Sub New()
        form.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Timer1.Enabled = False
        form.Dispose()
        Application.DoEvents() ' lets the window go before the next test looks for one
        File.Delete(dataFile)
    End Sub

    Private Sub ReadFile(ByVal lines As String())
        File.WriteAllLines(dataFile, lines)
        form.OpenFileDialog1.FileName = dataFile
        form.file_read()
    End Sub

    ' Lets Timer1 tick until it has drawn and cleared both flags.
    Private Sub Redraw()
        ' WinForms timers tick only while messages are pumped, so the loop pumps them every 10 ms
        ' for at most 10 seconds, and the assert fails if either flag is still set.
        Dim until As Date = Now.AddSeconds(10)
        Do While (form.flag_year Or form.flag_camera) AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Assert.False(form.flag_year Or form.flag_camera, "Timer1 did not draw")
    End Sub

    ' What a user's drag raises: the control's Scroll event after its value moved.
    Private Shared Sub Scroll(ByVal control As Control, ByVal e As EventArgs)
        ' Setting Value in code does not raise Scroll, so the protected OnScroll is invoked by
        ' reflection; a ScrollBar's OnScroll needs ScrollEventArgs, a TrackBar's plain EventArgs.
        control.GetType().GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {e})
    End Sub

    Private Function Pixels(ByVal color As Color) As Integer
        Dim frame As Bitmap = form.BackgroundImage
        Dim count As Integer = 0
        ' Sampling every second pixel each way only tells whether a colour is present; exact ARGB
        ' matches work because the stub device fills each face in its flat material colour.
        For x As Integer = 0 To frame.Width - 1 Step 2
            For y As Integer = 0 To frame.Height - 1 Step 2
                If frame.GetPixel(x, y).ToArgb() = color.ToArgb() Then count += 1
            Next
        Next
        Return count
    End Function

    Private Function Legend() As PictureBox()
        Return form.Controls.OfType(Of PictureBox)().ToArray()
    End Function

    <Fact>
    Public Sub FileRead_IndexesYearsAndSizesTheStand()
        ReadFile(Stand)

        ' Index 0 is unused: years 1 to 3 hold 2, 0 and 3 trees, and each year starts at tree 1, 3
        ' and 3, with the empty year 2 sharing year 3's start.
        Assert.Equal(3, form.Year_max)
        Assert.Equal({0, 2, 0, 3}, form.Tree_NoMax)
        Assert.Equal({0, 1, 3, 3}, form.Start_no)
        Assert.Equal(48, form.Side_length)
        Assert.Equal({127, 254, 254, 254}, {form.VScrollBar1.Minimum, form.VScrollBar1.Maximum, form.VScrollBar1.Value, form.camera_distance})
        Assert.Equal({3, 3}, {form.TrackBar1.Maximum, form.TrackBar1.Value})
        Assert.True(form.TrackBar1.Visible And form.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub FileRead_StopsAtTheYearThatPassesCountMax()
        ' With at most 4 trees, years 1 and 2 give 2 in all and year 3 would bring the total to 5,
        ' so reading ends at year 2.
        form.Count_max = 4
        ReadFile(Stand)

        Assert.Equal(2, form.Year_max)
        Assert.Equal(2, form.TrackBar1.Maximum)
    End Sub

    <Fact>
    Public Sub Legend_OneBoxPerPlantTypeAndASecondFileReplacesTheFirst()
        ReadFile(Stand)

        Dim boxes As PictureBox() = Legend()
        ' Plant types 1, 3 and 14 give three boxes, 64 pixels wide and stacked 64 pixels apart
        ' from y 30.
        Assert.Equal({New Point(10, 30), New Point(10, 94), New Point(10, 158)}, boxes.Select(Function(b) b.Location).OrderBy(Function(p) p.Y))
        Assert.All(boxes, Sub(b) Assert.Equal(64, b.Image.Width))

        ' A second file must replace the stand: one plant type leaves one box, and coordinates of
        ' 5 are expected to give Side_length 30.
        ReadFile({"1", "5,5,5,5,3,2,0.4,1,20"})

        Assert.Equal(1, form.Year_max)
        Assert.Equal(30, form.Side_length)
        Assert.Equal(New Point(10, 30), Legend().Single().Location)
    End Sub

    <Fact>
    Public Sub Drawing_ShowsTheChosenYearAndRedrawsOnlyOnChange()
        ReadFile(Stand)
        Redraw()
        Assert.True(Pixels(Color.Yellow) > 0, "the plant type 3 crown of year 3")
        Assert.True(Pixels(Color.SlateGray) > 0, "the floor")

        ' Present puts a new bitmap in BackgroundImage each time, so keeping the same object after
        ' more ticks shows that nothing is redrawn while no flag is set.
        Dim frame As Image = form.BackgroundImage
        Threading.Thread.Sleep(100)
        Application.DoEvents()
        Assert.Same(frame, form.BackgroundImage)

        form.TrackBar1.Value = 1
        Scroll(form.TrackBar1, EventArgs.Empty)
        Assert.Equal("1", form.Label_year.Text)
        Redraw()
        Assert.Equal(0, Pixels(Color.Yellow))
        Assert.True(Pixels(Color.Maroon) > 0, "the plant type 1 crowns of year 1")

        ReadFile({"1", "5,5,5,5,3,2,0.4,1,20"})
        Redraw()
        Assert.True(Pixels(Color.Silver) > 0, "a plant type above 14 in the type 0 colour")
    End Sub

    <Fact>
    Public Sub PresetView1_OrbitsFromTheLargestDistance()
        ReadFile(Stand)
        form.Bt_view2.PerformClick()
        form.Bt_view1.PerformClick()
        Redraw()

        Assert.True(form.VScrollBar1.Visible And form.VScrollBar2.Visible)
        Assert.Equal({24, 278, -48, 24, 24, -29}, {form.camera_x, form.camera_y, form.camera_z, form.lookAt_x, form.lookAt_y, form.lookAt_z})
    End Sub

    <Fact>
    Public Sub PresetView2_LooksFromTheTopAndHidesTheScrollBars()
        ReadFile(Stand)
        form.Bt_view2.PerformClick()
        Redraw()

        Assert.False(form.VScrollBar1.Visible Or form.VScrollBar2.Visible)
        Assert.Equal({24, 37, -154, 24, 24, -15}, {form.camera_x, form.camera_y, form.camera_z, form.lookAt_x, form.lookAt_y, form.lookAt_z})
    End Sub

    <Fact>
    Public Sub DistScrollBar_MovesTheCameraNearer()
        ReadFile(Stand)
        form.VScrollBar1.Value = 127
        Scroll(form.VScrollBar1, New ScrollEventArgs(ScrollEventType.ThumbPosition, 127))
        Redraw()

        Assert.Equal({24, 151, -10}, {form.camera_x, form.camera_y, form.lookAt_z})
    End Sub

    <Fact>
    Public Sub RotScrollBar_TurnsTheCameraAroundTheStand()
        ReadFile(Stand)
        form.VScrollBar2.Value = 90
        Scroll(form.VScrollBar2, New ScrollEventArgs(ScrollEventType.ThumbPosition, 90))
        Redraw()

        Assert.Equal({-230, 24, -48}, {form.camera_x, form.camera_y, form.camera_z})
    End Sub

    <Fact>
    Public Sub HelpAbout_OpensOverForm1AndOpensAgain()
        For Each time As Integer In {1, 2}
            Dim owner As Form = Nothing
            ' ShowDialog blocks inside PerformClick, so BeginInvoke queues a check that runs from
            ' the dialog's message loop, records the open About's owner and clicks OK to let
            ' PerformClick return.
            form.BeginInvoke(Sub()
                                 Dim about As About = Application.OpenForms.OfType(Of About)().Single()
                                 owner = about.Owner
                                 about.Bt_OK.PerformClick()
                             End Sub)
            form.AboutToolStripMenuItem1.PerformClick()
            Assert.Same(form, owner)
        Next
    End Sub

    <Fact>
    Public Sub HelpWebPage_OpensHelpIndexInTheHelpViewer()
        Dim viewer As String = Path.Combine(Path.GetTempPath(), "forest_viewer.sh")
        Dim shown As String = Path.Combine(Path.GetTempPath(), "forest_shown.html")
        File.Delete(shown)
        ' The viewer is a shell script that copies the page it is given to a known file, so the
        ' test can read what was opened.
        File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "cp ""$1"" " & shown & vbLf)
        Process.Start("chmod", "+x " & viewer).WaitForExit()
        ' The test expects Form1 to hand help/index.html, relative to the build folder, to the
        ' program named in MONO_HELP_VIEWER.
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory

        form.OpenHelpWebPageToolStripMenuItem.PerformClick()

        ' The viewer runs in another process, so the test waits up to 10 seconds for the copy.
        Dim until As Date = Now.AddSeconds(10)
        Do Until File.Exists(shown) OrElse Now > until
            Threading.Thread.Sleep(50)
        Loop
        Assert.Equal(File.ReadAllText("help/index.html"), File.ReadAllText(shown))
    End Sub
End Class
