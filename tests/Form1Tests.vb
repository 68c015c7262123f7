<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Drives the real Form1, shown as the program shows it, from the test assembly's folder.</summary>
Public Class Form1Tests

    Private Shared Function Shown() As gyakkou2023.Form1
        Dim form As New gyakkou2023.Form1()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    <Fact>
    Public Sub StartDrawsTheSunOnTheOrbitDiskAndLabelsTheButtons()
        Using form = Shown()
            Dim picture As Bitmap = CType(form.Controls("PictureBox1"), PictureBox).Image
            Assert.Equal(New Size(1000, 830), picture.Size)
            Assert.Equal(Color.Yellow.ToArgb(), picture.GetPixel(100, 700).ToArgb())
            Assert.Equal(Color.CornflowerBlue.ToArgb(), picture.GetPixel(400, 700).ToArgb())
            Dim labels = {"火星２０１６年", "火星２０１８年", "火星２０２０年", "火星２０２２年",
                "木星2019･2020年", "木星2021･2022年", "土星2019年～", "　　終　了　　"}
            For i = 1 To 8
                Assert.Equal(labels(i - 1), form.Controls("Button" & i).Text)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Each simulation button plays its shipped file, one row a second, and leaves the planet's 10 px
    ''' marker where the file's last row puts it: 50 px per AU from the sun, turned by the button's AngleHosei.
    ''' </summary>
    <Theory>
    <InlineData("Button1", -40.0, 1.393, 310.59, "OrangeRed")>
    <InlineData("Button2", -95.0, 1.4136, 18.99, "OrangeRed")>
    <InlineData("Button3", -180.0, 1.5606, 86.27, "OrangeRed")>
    <InlineData("Button4", -235.0, 1.6517, 132.48, "OrangeRed")>
    <InlineData("Button5", -65.0, 5.1095, 303.96, "Gold")>
    <InlineData("Button6", -130.0, 4.9523, 9.28, "Gold")>
    <InlineData("Button7", -95.0, 9.9098, 313.67, "Lime")>
    Public Sub SimulationButtonPlaysItsFileToTheLastRow(button As String, angleHosei As Double, distance As Double, longitude As Double, planet As String)
        Using form = Shown()
            CType(form.Controls(button), Button).PerformClick()
            Dim angle = (longitude + angleHosei) / 360 * 6.28
            Dim x = 100 - 50 * distance * Math.Cos(angle), y = 700 + 50 * distance * Math.Sin(angle)
            Dim picture As Bitmap = CType(form.Controls("PictureBox1"), PictureBox).Image
            Dim marker = (From px In Enumerable.Range(CInt(x) - 10, 21) From py In Enumerable.Range(CInt(y) - 10, 21)
                          Where picture.GetPixel(px, py).ToArgb() = Color.FromName(planet).ToArgb()).ToList()
            Assert.InRange(marker.Count, 50, 100) ' one disk, less the sight line through its centre
            Assert.InRange(marker.Average(Function(p) p.px) - x, -1.5, 1.5)
            Assert.InRange(marker.Average(Function(p) p.py) - y, -1.5, 1.5)
        End Using
    End Sub

    <Fact>
    Public Sub QuitAnsweredNoLeavesTheProgramOpen()
        Using form = Shown(), answer As New Timer With {.Interval = 200}
            Dim asked = False
            AddHandler answer.Tick,
                Sub()
                    Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Text = "確認")
                    If dialog Is Nothing Then Return
                    answer.Stop()
                    asked = True
                    dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "No").PerformClick()
                End Sub
            answer.Start()
            CType(form.Controls("Button8"), Button).PerformClick()
            Assert.True(asked)
            Assert.True(form.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub QuitAnsweredYesEndsTheProgram()
        Application.DoEvents() ' takes down the windows of forms that earlier tests disposed
        Dim program = Process.Start(New ProcessStartInfo("mono", "gyakkou2023.exe") With {
            .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory, .UseShellExecute = False})
        ' Button8 sits at (1076, 425) in the window; Enter answers the dialog with its default button, Yes.
        Dim user = Process.Start("xdotool", "search --sync --onlyvisible --name ^Form1$ mousemove --window %1 1076 425 click 1 sleep 3 key Return")
        Try
            Assert.True(user.WaitForExit(60000))
            Assert.True(program.WaitForExit(20000))
        Finally
            If Not user.HasExited Then user.Kill()
            If Not program.HasExited Then program.Kill()
        End Try
    End Sub

End Class
