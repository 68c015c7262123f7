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
