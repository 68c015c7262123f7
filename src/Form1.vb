' Animates how one body appears to move, seen from another that circles the same centre. Each
' button loads a comma-separated table of radius and angle pairs for two bodies, sets a rotation
' offset, three image-placement angles and a selector, then calls one of three near-identical
' drawing routines. DTinp1 fills the shared DD1, DD3 and DMax, which the drawing routines walk at
' one row per second. Each step draws both bodies, the line from the second through the first, and
' a point far out along that direction, whose trail is the path shown. BFx, BFy, Bxf, Byf and dis0
' carry the previous step forward so it can be erased or joined, and Form1_Load must give
' PictureBox1 an image before any button runs, because every drawing routine disposes the current
' one.
Imports System.Threading

Public Class Form1
    ''' <summary>
    ''' Numeric fields per row, indexed (row, field), with rows 1 to 80 and fields 1 to 5; index 0
    ''' of each dimension is not used. Fields 1 and 2 are the first body's radius and angle in
    ''' degrees, fields 3 and 4 the second body's, and field 5 shifts the projected point.
    ''' </summary>
    Dim DD3(80, 5) As Single
    ''' <summary>
    ''' Screen positions of the two bodies from the previous step, slot 1 for the first and slot 2
    ''' for the second, used to erase the old markers and the old sight line.
    ''' </summary>
    Dim BFx(5) As Single
    Dim BFy(5) As Single
    ''' <summary>
    ''' Used only for the image-placement angles; the drawing loops convert degrees with 6.28
    ''' instead.
    ''' </summary>
    Dim Pai As Single
    ''' <summary>
    ''' Scratch values rewritten on every step; after a step x, y hold the first body's screen point
    ''' and x2, y2 the second's.
    ''' </summary>
    Dim angle As Single
    Dim r As Single
    Dim x As Single
    Dim y As Single
    Dim x2 As Single
    Dim y2 As Single
    Dim xf As Single
    Dim yf As Single
    ''' <summary>
    ''' Previous projected point, so each new point can be joined to it to form the trail.
    ''' </summary>
    Dim Bxf As Single
    Dim Byf As Single
    ''' <summary>
    ''' dis1 is this step's on-screen distance between the bodies and dis0 the previous step's, kept
    ''' so the old sight line can be redrawn with exactly the length it had.
    ''' </summary>
    Dim dis0 As Single
    Dim dis1 As Single
    ''' <summary>
    ''' Degrees added to every angle read from the file, set per button, which rotates the whole
    ''' scene; with -40 a file angle of 100 is drawn as 60.
    ''' </summary>
    Dim AngleHosei As Single
    ''' <summary>
    ''' Number of rows DTinp1 stored; the drawing loops run 1 To DMax.
    ''' </summary>
    Dim DMax As Integer
    ''' <summary>
    ''' Pixel centre of the sun disc and origin of every orbit and image arc, (100, 700).
    ''' </summary>
    Dim FocusX As Integer
    Dim FocusY As Integer
    ''' <summary>
    ''' Pixels per unit of the file's radius fields; with 50, a radius of 1.5 becomes 75 px.
    ''' </summary>
    Dim Rad As Integer
    Dim Rad2 As Integer
    ''' <summary>
    ''' First CSV field of each row, drawn as text beside the projected point.
    ''' </summary>
    Dim DD1(80) As String
    Dim OpenFileName As String
    ''' <summary>
    ''' Radians for the three image positions, placed on arcs of 850, 950 and 800 px around the
    ''' focus.
    ''' </summary>
    Dim SeizaAngle1 As Single
    Dim SeizaAngle2 As Single
    Dim SeizaAngle3 As Single
    Dim Seiza1X As Single
    Dim Seiza1Y As Single
    Dim Seiza2X As Single
    Dim Seiza2Y As Single
    Dim Seiza3X As Single
    Dim Seiza3Y As Single
    ''' <summary>
    ''' Degree values set in Form1_Load at indexes 1 to 12; the button handlers add 10 to them to
    ''' aim the images.
    ''' </summary>
    Dim Zodiac(12) As Integer
    ''' <summary>
    ''' Which button ran last; disp21 and disp22 choose their image set from it.
    ''' </summary>
    Dim BTN As Integer
    Dim TisinKoukei As Single

    '星座画像
    ''' <summary>
    ''' These load when the form is constructed, from paths relative to the working directory. A
    ''' missing file throws before the form opens.
    ''' </summary>
    Dim img1 As Image = System.Drawing.Image.FromFile("ohituji1.gif")
    Dim img2 As Image = System.Drawing.Image.FromFile("oushi1.gif")
    Dim img3 As Image = System.Drawing.Image.FromFile("futago1.gif")
    Dim img4 As Image = System.Drawing.Image.FromFile("kani1.gif")
    Dim img5 As Image = System.Drawing.Image.FromFile("shishi1.gif")
    Dim img6 As Image = System.Drawing.Image.FromFile("otome1.gif")
    Dim img7 As Image = System.Drawing.Image.FromFile("tenbin1.gif")
    Dim img8 As Image = System.Drawing.Image.FromFile("sasori1.gif")
    Dim img9 As Image = System.Drawing.Image.FromFile("ite1.gif")
    Dim img10 As Image = System.Drawing.Image.FromFile("yagi1.gif")
    Dim img11 As Image = System.Drawing.Image.FromFile("mizugame1.gif")
    Dim img12 As Image = System.Drawing.Image.FromFile("uo1.gif")
    ''' <summary>
    ''' Images ending in 1 are drawn at the first slot at 30 by 100, those ending in 2 at the second
    ''' slot at 76 by 102, and those ending in 3 at the third slot at 102 by 76.
    ''' </summary>
    Dim img192 As Image = System.Drawing.Image.FromFile("ohituji2.gif")
    Dim img22 As Image = System.Drawing.Image.FromFile("oushi2.gif")
    Dim img32 As Image = System.Drawing.Image.FromFile("futago2.gif")
    Dim img42 As Image = System.Drawing.Image.FromFile("kani2.gif")
    Dim img52 As Image = System.Drawing.Image.FromFile("shishi2.gif")
    Dim img62 As Image = System.Drawing.Image.FromFile("otome2.gif")
    Dim img72 As Image = System.Drawing.Image.FromFile("tenbin2.gif")
    Dim img82 As Image = System.Drawing.Image.FromFile("sasori2.gif")
    Dim img92 As Image = System.Drawing.Image.FromFile("ite2.gif")
    Dim img102 As Image = System.Drawing.Image.FromFile("yagi2.gif")
    Dim img112 As Image = System.Drawing.Image.FromFile("mizugame2.gif")
    Dim img122 As Image = System.Drawing.Image.FromFile("uo2.gif")
    Dim img123 As Image = System.Drawing.Image.FromFile("uo3.gif")
    Dim img93 As Image = System.Drawing.Image.FromFile("ite3.gif")
    Dim img103 As Image = System.Drawing.Image.FromFile("yagi3.gif")
    Dim img113 As Image = System.Drawing.Image.FromFile("mizugame3.gif")
    Dim img23 As Image = System.Drawing.Image.FromFile("oushi3.gif")
    Dim img43 As Image = System.Drawing.Image.FromFile("kani3.gif")

    ''' <summary>
    ''' Creates a bitmap the size of the client area when the box has none, so the box is guaranteed
    ''' an image, then returns a Graphics that draws on it; the caller owns that Graphics.
    ''' </summary>
    Function AutoGraphics(ByVal picSource As PictureBox) As Graphics
        If IsNothing(picSource.Image) Then
            picSource.Image = New Bitmap(picSource.ClientRectangle.Width,
                picSource.ClientRectangle.Height)
        End If
        Return Graphics.FromImage(picSource.Image)
    End Function

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Layout is in absolute pixels: a 1000 px drawing area on the left and a 150 px column of
        ' controls from x = 1001.
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = New Point(50, 50)
        Me.Width = 1200
        Me.Height = 880

        Label1.Top = 0
        Label1.Left = 0
        Label1.Width = 1000
        Label1.Height = 50
        Label1.BackColor = Color.Cyan
        Label1.Font = New Font("MS UI Gothic", 20, FontStyle.Bold)
        Label1.Text = "　外 　惑 　星 　の 　逆 　行 　シ 　ミ 　ュ 　レ 　ー 　シ 　ョ 　ン　"

        PictureBox1.Top = 50
        PictureBox1.Left = 0
        PictureBox1.Width = 1000
        PictureBox1.Height = 830
        PictureBox1.BackColor = Color.RoyalBlue

        Button1.Top = 50
        Button1.Left = 1001
        Button1.Width = 150
        Button1.Height = 50
        Button1.Font = New Font("MS UI Gothic", 10, FontStyle.Bold)
        Button1.Text = "火星２０１６年"

        Button2.Top = 100
        Button2.Left = 1001
        Button2.Width = 150
        Button2.Height = 50
        Button2.Font = New Font("MS UI Gothic", 10, FontStyle.Bold)
        Button2.Text = "火星２０１８年"

        Button3.Top = 150
        Button3.Left = 1001
        Button3.Width = 150
        Button3.Height = 50
        Button3.Font = New Font("MS UI Gothic", 10, FontStyle.Bold)
        Button3.Text = "火星２０２０年"

        Button4.Top = 200
        Button4.Left = 1001
        Button4.Width = 150
        Button4.Height = 50
        Button4.Font = New Font("MS UI Gothic", 10, FontStyle.Bold)
        Button4.Text = "火星２０２２年"

        Button5.Top = 250
        Button5.Left = 1001
        Button5.Width = 150
        Button5.Height = 50
        Button5.Font = New Font("MS UI Gothic", 10, FontStyle.Bold)
        Button5.Text = "木星2019･2020年"

        Button6.Top = 300
        Button6.Left = 1001
        Button6.Width = 150
        Button6.Height = 50
        Button6.Font = New Font("MS UI Gothic", 10, FontStyle.Bold)
        Button6.Text = "木星2021･2022年"

        Button7.Top = 350
        Button7.Left = 1001
        Button7.Width = 150
        Button7.Height = 50
        Button7.Font = New Font("MS UI Gothic", 10, FontStyle.Bold)
        Button7.Text = "土星2019年～"

        Button8.Top = 400
        Button8.Left = 1001
        Button8.Width = 150
        Button8.Height = 50
        Button8.Font = New Font("MS UI Gothic", 10, FontStyle.Bold)
        Button8.Text = "　　終　了　　"

        TextBox1.Top = 450
        TextBox1.Left = 1001
        TextBox1.Width = 150
        TextBox1.BackColor = Color.White
        TextBox1.ForeColor = Color.Black
        TextBox1.Font = New Font("MS UI Gothic", 13, FontStyle.Bold)
        TextBox1.Text = "火星の公転周期は1.88年、木星の公転周期は11.86年、土星の公転周期は29.46年です。" +
            ControlChars.CrLf +
            "火星は２年に一度しか逆行現象が見られませんが、木星や土星は毎年見ることができます。" + ControlChars.CrLf +
            "地球が外惑星と太陽の反対側にある時は観察が難しいですが、ここでは考慮していません。"

        ' Example from Button1: Zodiac(7) is 215, so 215 + 10 - 40 - 180 = 5 degrees, which is
        ' about 0.087 radians.
        Zodiac(1) = 26
        Zodiac(2) = 53
        Zodiac(3) = 90
        Zodiac(4) = 120
        Zodiac(5) = 140
        Zodiac(6) = 175
        Zodiac(7) = 215
        Zodiac(8) = 240
        Zodiac(9) = 265
        Zodiac(10) = 303
        Zodiac(11) = 330
        Zodiac(12) = 0

        ' Focus and scale must be set before the first drawing, since every orbit position is
        ' computed from them.
        Rad = 50
        FocusX = 100
        FocusY = 700
        Pai = 3.1416

        Dim g1 As Graphics = AutoGraphics(PictureBox1)
        ' The disc's box starts at (-550, 50) and is 1300 wide, so its centre is (100, 700), the
        ' focus, with a 650 px radius.
        g1.FillEllipse(Brushes.CornflowerBlue, -550, 50, 1300, 1300)
        g1.FillEllipse(Brushes.Yellow, FocusX - 10, FocusY - 10, 20, 20)
    End Sub

    ''' <summary>
    ''' OpenFileName must be set before the call; the path is relative to the working directory and
    ''' a missing file throws here.
    ''' </summary>
    Private Sub DTinp1()

        ' Rows are stored from index 1, and DMax is the row count. An empty file gives 0, so the
        ' drawing loops do nothing. A line with fewer than six comma-separated fields, such as a
        ' blank line, is skipped. Fields 1 to 5 must convert to Single, and an 81st line overflows the
        ' 80-row arrays. Rows past DMax left over from a longer earlier file are never read.
        Dim sr As New System.IO.StreamReader(OpenFileName)
        ' ReadLine returns Nothing at end of stream, which ends the loop.
        Dim buf As String = sr.ReadLine
        Dim DD2 As String()
        Dim I As Integer = 1
        While IsNothing(buf) = False
            ' A plain comma split: quoted fields are not treated specially, and fields past the
            ' sixth are ignored.
            DD2 = buf.Split(",")
            If DD2.Length >= 6 Then
                DD1(I) = DD2(0)
                DD3(I, 1) = DD2(1)
                DD3(I, 2) = DD2(2)
                DD3(I, 3) = DD2(3)
                DD3(I, 4) = DD2(4)
                DD3(I, 5) = DD2(5)
                I = I + 1
            End If
            buf = sr.ReadLine
        End While

        DMax = I - 1
        sr.Close()
    End Sub

    ''' <summary>
    ''' Runs the animation for BTN 1 to 4: draws the image set, repaints the background, then per
    ''' row erases the previous markers and sight line, draws dots, both bodies, the new sight line,
    ''' the projected point and its trail, and waits a second.
    ''' </summary>
    Private Sub disp21()
        '火星２０１６年

        Dim bmp As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        ' A fresh bitmap per run replaces the previous picture, which is released here. The same
        ' bitmap is reassigned and refreshed on every step.
        PictureBox1.Image.Dispose()
        PictureBox1.Image = bmp
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim br2 As New SolidBrush(Color.Black)
        Dim I As Integer

        Dim Bfont As New Font("MS UI Gothic", 10, FontStyle.Bold)

        ' Plus cosine and minus sine turn a counter-clockwise angle into screen coordinates, where
        ' y grows downward; at 0.087 rad this gives about (947, 626), the image's top-left corner.
        Seiza1X = 850 * System.Math.Cos(SeizaAngle1) + FocusX
        Seiza1Y = FocusY - 850 * System.Math.Sin(SeizaAngle1)

        Seiza2X = 950 * System.Math.Cos(SeizaAngle2) + FocusX
        Seiza2Y = FocusY - 950 * System.Math.Sin(SeizaAngle2)

        Seiza3X = 800 * System.Math.Cos(SeizaAngle3) + FocusX
        Seiza3Y = FocusY - 800 * System.Math.Sin(SeizaAngle3)

        ' A BTN value with no Case draws no images; the rest of the animation still runs.
        Select Case BTN
            Case 1
                g.DrawImage(img7, Seiza1X, Seiza1Y, 30, 100)
                g.DrawImage(img82, Seiza2X, Seiza2Y, 76, 102)
                g.DrawImage(img93, Seiza3X, Seiza3Y, 102, 76)
            Case 2
                g.DrawImage(img9, Seiza1X, Seiza1Y, 30, 100)
                g.DrawImage(img102, Seiza2X, Seiza2Y, 76, 102)
                g.DrawImage(img113, Seiza3X, Seiza3Y, 102, 76)
            Case 3
                g.DrawImage(img12, Seiza1X, Seiza1Y, 30, 100)
                g.DrawImage(img192, Seiza2X, Seiza2Y, 76, 102)
                g.DrawImage(img23, Seiza3X, Seiza3Y, 102, 76)
            Case 4
                g.DrawImage(img2, Seiza1X, Seiza1Y, 30, 100)
                g.DrawImage(img32, Seiza2X, Seiza2Y, 76, 102)
                g.DrawImage(img43, Seiza3X, Seiza3Y, 102, 76)
            Case 6
                g.DrawImage(img1, Seiza1X, Seiza1Y, 30, 100)
                g.DrawImage(img22, Seiza2X, Seiza2Y, 76, 102)
            Case 7
                g.DrawImage(img1, Seiza1X, Seiza1Y, 30, 100)
                g.DrawImage(img22, Seiza2X, Seiza2Y, 76, 102)

        End Select

        ' Drawn after the images, so the disc covers any part of them that lies within 650 px of
        ' the focus.
        g.FillEllipse(Brushes.CornflowerBlue, -550, 50, 1300, 1300)
        g.FillEllipse(Brushes.Yellow, FocusX - 10, FocusY - 10, 20, 20)

        For I = 1 To DMax

            '消去
            If I > 1 Then
                ' A 12 px background disc over each 10 px marker removes its edges too; skipped on
                ' the first step because BFx and BFy still hold a previous run's values or zeros.
                g.FillEllipse(Brushes.CornflowerBlue, BFx(1) - 6, BFy(1) - 6, 12, 12)
                g.FillEllipse(Brushes.CornflowerBlue, BFx(2) - 6, BFy(2) - 6, 12, 12)
            End If
            '再描画
            '黒点（地球）
            If I > 3 Then
                ' From the fourth step, small black dots mark both bodies' positions two rows
                ' back, after those markers have been erased, leaving dotted orbit trails.
                angle = (DD3(I - 2, 2) + AngleHosei) / 360 * 6.28
                r = Rad * DD3(I - 2, 1)
                ' Minus cosine and plus sine put the point at the angle plus half a turn, and the
                ' image angles subtract 180 degrees to match. Int floors, so times 10 then divided
                ' by 10 keeps one decimal: 123.456 becomes 123.4 and -1.25 becomes -1.3.
                x = Int((FocusX - r * System.Math.Cos(angle)) * 10) / 10
                y = Int((FocusY + r * System.Math.Sin(angle)) * 10) / 10
                g.FillEllipse(br2, x, y, 2, 2)
                angle = (DD3(I - 2, 4) + AngleHosei) / 360 * 6.28
                r = Rad * DD3(I - 2, 3)
                x2 = Int((FocusX - r * System.Math.Cos(angle)) * 10) / 10
                y2 = Int((FocusY + r * System.Math.Sin(angle)) * 10) / 10
                g.FillEllipse(br2, x2, y2, 2, 2)
            End If
            ' Redraws the previous sight line in the background colour to erase it, so it must run
            ' before BFx, BFy and dis0 are overwritten below, and with the same 400 px length used
            ' when it was drawn.
            g.DrawLine(Pens.CornflowerBlue, BFx(2), BFy(2), BFx(2) + (BFx(1) - BFx(2)) * 400 / dis0, BFy(2) - (BFy(2) - BFy(1)) * 400 / dis0)
            '丸点1
            angle = (DD3(I, 2) + AngleHosei) / 360 * 6.28
            r = Rad * DD3(I, 1)
            x = Int((FocusX - r * System.Math.Cos(angle)) * 10) / 10
            y = Int((FocusY + r * System.Math.Sin(angle)) * 10) / 10
            ' The marker is centred by offsetting half its 10 px size.
            g.FillEllipse(Brushes.OrangeRed, x - 5, y - 5, 10, 10)
            BFx(1) = x
            BFy(1) = y

            '丸点２
            angle = (DD3(I, 4) + AngleHosei) / 360 * 6.28
            r = Rad * DD3(I, 3)
            x2 = Int((FocusX - r * System.Math.Cos(angle)) * 10) / 10
            y2 = Int((FocusY + r * System.Math.Sin(angle)) * 10) / 10
            g.FillEllipse(Brushes.Aqua, x2 - 5, y2 - 5, 10, 10)
            BFx(2) = x2
            BFy(2) = y2

            '飛翔体の表示
            dis1 = System.Math.Sqrt(System.Math.Pow(x - x2, 2) + System.Math.Pow(y2 - y, 2))
            g.DrawLine(Pens.Black, x2, y2, x2 + (x - x2) * 400 / dis1, y2 - (y2 - y) * 400 / dis1)
            ' The projected point is the same unit direction scaled to 800 px from the focus, plus
            ' field 5 times 30 to the right and up. With x - x2 = 30 and y2 - y = 40, dis1 is 50,
            ' so before the offset it lands at (580, 60).
            xf = FocusX + (x - x2) * 800 / dis1 + DD3(I, 5) * 30
            yf = FocusY - (y2 - y) * 800 / dis1 - DD3(I, 5) * 30
            g.FillEllipse(Brushes.Red, xf, yf, 6, 6)

            '年月表示
            If I Mod 5 = 1 Then
                g.DrawString(DD1(I), Bfont, Brushes.Black, xf + 5, yf - 5)
            End If

            '軌跡表示
            If I > 1 Then
                ' The 6 px dot's top-left is at (xf, yf), so adding 3 joins the centres; skipped
                ' on the first row because Bxf and Byf are stale.
                g.DrawLine(Pens.Red, xf + 3, yf + 3, Bxf + 3, Byf + 3)
            End If

            Bxf = xf
            Byf = yf

            ' Saved for the next step's erase of this step's sight line.
            dis0 = dis1
            ' The loop runs inside the click handler, so the form cannot repaint by itself;
            ' Refresh forces each frame, and a table of DMax rows takes about DMax seconds.
            Thread.Sleep(1000)
            Debug.WriteLine(x)
            PictureBox1.Image = bmp
            PictureBox1.Refresh()

        Next

        'おわり
        g.Dispose()
        br2.Dispose()
        Bfont.Dispose()



    End Sub

    ''' <summary>
    ''' Same steps as disp21, but with gold markers, the projected point 760 px out with field 5
    ''' scaled by 50, a label on every row, and images for BTN 5 and 6.
    ''' </summary>
    Private Sub disp22()
        '木星2019年

        Dim bmp As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        PictureBox1.Image.Dispose()
        PictureBox1.Image = bmp
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim br2 As New SolidBrush(Color.Black)
        Dim I As Integer

        Dim Bfont As New Font("MS UI Gothic", 10, FontStyle.Bold)

        Seiza1X = 850 * System.Math.Cos(SeizaAngle1) + FocusX
        Seiza1Y = FocusY - 850 * System.Math.Sin(SeizaAngle1)

        Seiza2X = 950 * System.Math.Cos(SeizaAngle2) + FocusX
        Seiza2Y = FocusY - 950 * System.Math.Sin(SeizaAngle2)

        Seiza3X = 800 * System.Math.Cos(SeizaAngle3) + FocusX
        Seiza3Y = FocusY - 800 * System.Math.Sin(SeizaAngle3)

        Select Case BTN
            ' BTN values other than 5 and 6 draw no images here.
            Case 5
                g.DrawImage(img8, Seiza1X, Seiza1Y, 30, 100)
                g.DrawImage(img92, Seiza2X, Seiza2Y, 76, 102)
                g.DrawImage(img103, Seiza3X, Seiza3Y, 102, 76)
            Case 6
                g.DrawImage(img10, Seiza1X, Seiza1Y, 30, 100)
                g.DrawImage(img112, Seiza2X, Seiza2Y, 76, 102)
                g.DrawImage(img123, Seiza3X, Seiza3Y, 102, 76)
        End Select

        g.FillEllipse(Brushes.CornflowerBlue, -550, 50, 1300, 1300)
        g.FillEllipse(Brushes.Yellow, FocusX - 10, FocusY - 10, 20, 20)

        For I = 1 To DMax

            '消去
            If I > 1 Then
                g.FillEllipse(Brushes.CornflowerBlue, BFx(1) - 6, BFy(1) - 6, 12, 12)
                g.FillEllipse(Brushes.CornflowerBlue, BFx(2) - 6, BFy(2) - 6, 12, 12)
            End If
            '再描画
            '黒点（地球）
            If I > 3 Then
                angle = (DD3(I - 2, 2) + AngleHosei) / 360 * 6.28
                r = Rad * DD3(I - 2, 1)
                x = Int((FocusX - r * System.Math.Cos(angle)) * 10) / 10
                y = Int((FocusY + r * System.Math.Sin(angle)) * 10) / 10
                g.FillEllipse(br2, x, y, 2, 2)
                angle = (DD3(I - 2, 4) + AngleHosei) / 360 * 6.28
                r = Rad * DD3(I - 2, 3)
                x2 = Int((FocusX - r * System.Math.Cos(angle)) * 10) / 10
                y2 = Int((FocusY + r * System.Math.Sin(angle)) * 10) / 10
                g.FillEllipse(br2, x2, y2, 2, 2)
            End If
            ' The 400 px length must match the sight line drawn below so the erase covers it.
            g.DrawLine(Pens.CornflowerBlue, BFx(2), BFy(2), BFx(2) + (BFx(1) - BFx(2)) * 400 / dis0, BFy(2) - (BFy(2) - BFy(1)) * 400 / dis0)
            '丸点1
            angle = (DD3(I, 2) + AngleHosei) / 360 * 6.28
            r = Rad * DD3(I, 1)
            x = Int((FocusX - r * System.Math.Cos(angle)) * 10) / 10
            y = Int((FocusY + r * System.Math.Sin(angle)) * 10) / 10
            g.FillEllipse(Brushes.Gold, x - 5, y - 5, 10, 10)
            BFx(1) = x
            BFy(1) = y

            '丸点２
            angle = (DD3(I, 4) + AngleHosei) / 360 * 6.28
            r = Rad * DD3(I, 3)
            x2 = Int((FocusX - r * System.Math.Cos(angle)) * 10) / 10
            y2 = Int((FocusY + r * System.Math.Sin(angle)) * 10) / 10
            g.FillEllipse(Brushes.Aqua, x2 - 5, y2 - 5, 10, 10)
            BFx(2) = x2
            BFy(2) = y2

            '飛翔体の表示
            dis1 = System.Math.Sqrt(System.Math.Pow(x - x2, 2) + System.Math.Pow(y2 - y, 2))
            g.DrawLine(Pens.Black, x2, y2, x2 + (x - x2) * 400 / dis1, y2 - (y2 - y) * 400 / dis1)
            ' 760 px from the focus puts the point on a smaller arc than in disp21; the field 5
            ' offset is 50 px per unit.
            xf = FocusX + (x - x2) * 760 / dis1 + DD3(I, 5) * 50
            yf = FocusY - (y2 - y) * 760 / dis1 - DD3(I, 5) * 50
            g.FillEllipse(Brushes.Gold, xf, yf, 6, 6)

            '年月表示
            g.DrawString(DD1(I), Bfont, Brushes.Black, xf + 15, yf - 5)
            '軌跡表示
            If I > 1 Then
                g.DrawLine(Pens.Gold, xf + 3, yf + 3, Bxf + 3, Byf + 3)
            End If

            Bxf = xf
            Byf = yf

            dis0 = dis1
            Thread.Sleep(1000)
            Debug.WriteLine(x)
            PictureBox1.Image = bmp
            PictureBox1.Refresh()

        Next

        'おわり
        g.Dispose()
        br2.Dispose()
        Bfont.Dispose()
    End Sub

    ''' <summary>
    ''' Same steps again with lime markers and 550 px sight lines; its images are fixed, so BTN does
    ''' not affect them.
    ''' </summary>
    Private Sub disp23()
        '土星2019年

        Dim bmp As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        PictureBox1.Image.Dispose()
        PictureBox1.Image = bmp
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim br2 As New SolidBrush(Color.Black)
        Dim I As Integer

        Dim Bfont As New Font("MS UI Gothic", 10, FontStyle.Bold)

        Seiza1X = 850 * System.Math.Cos(SeizaAngle1) + FocusX
        Seiza1Y = FocusY - 850 * System.Math.Sin(SeizaAngle1)

        Seiza2X = 950 * System.Math.Cos(SeizaAngle2) + FocusX
        Seiza2Y = FocusY - 950 * System.Math.Sin(SeizaAngle2)

        Seiza3X = 800 * System.Math.Cos(SeizaAngle3) + FocusX
        Seiza3Y = FocusY - 800 * System.Math.Sin(SeizaAngle3)

        ' These are drawn for any BTN value.
        g.DrawImage(img9, Seiza1X, Seiza1Y, 30, 100)
        g.DrawImage(img102, Seiza2X, Seiza2Y, 76, 102)
        g.DrawImage(img113, Seiza3X, Seiza3Y, 102, 76)


        g.FillEllipse(Brushes.CornflowerBlue, -550, 50, 1300, 1300)
        g.FillEllipse(Brushes.Yellow, FocusX - 10, FocusY - 10, 20, 20)

        For I = 1 To DMax

            '消去
            If I > 1 Then
                g.FillEllipse(Brushes.CornflowerBlue, BFx(1) - 6, BFy(1) - 6, 12, 12)
                g.FillEllipse(Brushes.CornflowerBlue, BFx(2) - 6, BFy(2) - 6, 12, 12)
            End If
            '再描画
            '黒点（地球）
            If I > 3 Then
                angle = (DD3(I - 2, 2) + AngleHosei) / 360 * 6.28
                r = Rad * DD3(I - 2, 1)
                x = Int((FocusX - r * System.Math.Cos(angle)) * 10) / 10
                y = Int((FocusY + r * System.Math.Sin(angle)) * 10) / 10
                g.FillEllipse(br2, x, y, 2, 2)
                angle = (DD3(I - 2, 4) + AngleHosei) / 360 * 6.28
                r = Rad * DD3(I - 2, 3)
                x2 = Int((FocusX - r * System.Math.Cos(angle)) * 10) / 10
                y2 = Int((FocusY + r * System.Math.Sin(angle)) * 10) / 10
                g.FillEllipse(br2, x2, y2, 2, 2)
            End If
            ' The 550 px here must match the sight line drawn below, or the erase leaves part of
            ' the old line.
            g.DrawLine(Pens.CornflowerBlue, BFx(2), BFy(2), BFx(2) + (BFx(1) - BFx(2)) * 550 / dis0, BFy(2) - (BFy(2) - BFy(1)) * 550 / dis0)
            '丸点1
            angle = (DD3(I, 2) + AngleHosei) / 360 * 6.28
            r = Rad * DD3(I, 1)
            x = Int((FocusX - r * System.Math.Cos(angle)) * 10) / 10
            y = Int((FocusY + r * System.Math.Sin(angle)) * 10) / 10
            g.FillEllipse(Brushes.Lime, x - 5, y - 5, 10, 10)
            BFx(1) = x
            BFy(1) = y

            '丸点２
            angle = (DD3(I, 4) + AngleHosei) / 360 * 6.28
            r = Rad * DD3(I, 3)
            x2 = Int((FocusX - r * System.Math.Cos(angle)) * 10) / 10
            y2 = Int((FocusY + r * System.Math.Sin(angle)) * 10) / 10
            g.FillEllipse(Brushes.Aqua, x2 - 5, y2 - 5, 10, 10)
            BFx(2) = x2
            BFy(2) = y2

            '飛翔体の表示
            dis1 = System.Math.Sqrt(System.Math.Pow(x - x2, 2) + System.Math.Pow(y2 - y, 2))
            g.DrawLine(Pens.Black, x2, y2, x2 + (x - x2) * 550 / dis1, y2 - (y2 - y) * 550 / dis1)
            ' The projected point uses the same 760 and 50 scaling as disp22.
            xf = FocusX + (x - x2) * 760 / dis1 + DD3(I, 5) * 50
            yf = FocusY - (y2 - y) * 760 / dis1 - DD3(I, 5) * 50
            g.FillEllipse(Brushes.Lime, xf, yf, 6, 6)

            '年月表示
            g.DrawString(DD1(I), Bfont, Brushes.Black, xf + 15, yf - 5)

            '軌跡表示
            If I > 1 Then
                g.DrawLine(Pens.Lime, xf + 3, yf + 3, Bxf + 3, Byf + 3)
            End If

            Bxf = xf
            Byf = yf

            dis0 = dis1
            Thread.Sleep(1000)
            Debug.WriteLine(x)
            PictureBox1.Image = bmp
            PictureBox1.Refresh()

        Next

        'おわり
        g.Dispose()
        br2.Dispose()
        Bfont.Dispose()
    End Sub

    ' 以下はボタンをクリックして起動する内容

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        '火星２０１６年

        OpenFileName = "2016mars.csv"
        ' Rows are loaded first, then the angles and selector are set, because the drawing routine
        ' reads all of them.
        DTinp1()
        TisinKoukei = 224
        AngleHosei = -40
        ' Each image angle is a Zodiac value plus 10, shifted by the same offset as the data and
        ' by -180 to match the mirrored drawing, then turned into radians.
        SeizaAngle1 = ((Zodiac(7) + 10) + AngleHosei - 180) / 180 * Pai
        SeizaAngle2 = ((Zodiac(8) + 10) + AngleHosei - 180) / 180 * Pai
        SeizaAngle3 = ((Zodiac(9) + 10) + AngleHosei - 180) / 180 * Pai

        ' Selects this button's image set in disp21.
        BTN = 1
        disp21()
    End Sub

    ''' <summary>
    ''' Same sequence as Button1 with another table, offset and image angles.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        '火星２０１８年

        OpenFileName = "2018mars.csv"
        DTinp1()
        TisinKoukei = 285
        AngleHosei = -95
        SeizaAngle1 = ((Zodiac(9) + 10) + AngleHosei - 180) / 180 * Pai
        SeizaAngle2 = ((Zodiac(10) + 10) + AngleHosei - 180) / 180 * Pai
        SeizaAngle3 = ((Zodiac(11) + 10) + AngleHosei - 180) / 180 * Pai
        Rad2 = 1.55 * Rad
        BTN = 2
        disp21()

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        '火星２０２０年

        OpenFileName = "2020mars.csv"
        DTinp1()
        TisinKoukei = 1.75
        AngleHosei = -180
        SeizaAngle1 = ((Zodiac(12) + 10) + AngleHosei - 180) / 180 * Pai
        SeizaAngle2 = ((Zodiac(1) + 10) + AngleHosei - 180) / 180 * Pai
        SeizaAngle3 = ((Zodiac(2) + 10) + AngleHosei - 180) / 180 * Pai
        Rad2 = 1.55 * Rad
        BTN = 3
        disp21()

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        '火星２０２２年

        OpenFileName = "2022mars.csv"
        DTinp1()
        TisinKoukei = 54.4
        AngleHosei = -235
        SeizaAngle1 = ((Zodiac(2) + 10) + AngleHosei - 180) / 180 * Pai
        SeizaAngle2 = ((Zodiac(3) + 10) + AngleHosei - 180) / 180 * Pai
        SeizaAngle3 = ((Zodiac(4) + 10) + AngleHosei - 180) / 180 * Pai
        Rad2 = 1.55 * Rad
        BTN = 4
        disp21()

    End Sub

    ''' <summary>
    ''' The tables for buttons 5 and 6 are drawn by disp22, which picks images from BTN 5 or 6.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        '木星2019･2020年

        OpenFileName = "jupitar.csv"
        DTinp1()
        TisinKoukei = 245
        AngleHosei = -65
        SeizaAngle1 = ((Zodiac(8) + 10) + AngleHosei - 180) / 180 * Pai
        SeizaAngle2 = ((Zodiac(9) + 10) + AngleHosei - 180) / 180 * Pai
        SeizaAngle3 = ((Zodiac(10) + 10) + AngleHosei - 180) / 180 * Pai
        Rad2 = 1.55 * Rad
        BTN = 5
        ' disp22 is used here, giving the gold colours and 760 px projection.
        disp22()

    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        '木星2021･2022年

        OpenFileName = "jupitar2.csv"
        DTinp1()
        TisinKoukei = 313
        AngleHosei = -130
        SeizaAngle1 = ((Zodiac(10) + 10) + AngleHosei - 180) / 180 * Pai
        SeizaAngle2 = ((Zodiac(11) + 10) + AngleHosei - 180) / 180 * Pai
        SeizaAngle3 = ((Zodiac(12) + 10) + AngleHosei - 180) / 180 * Pai
        Rad2 = 1.55 * Rad
        BTN = 6
        disp22()

    End Sub

    ''' <summary>
    ''' Button7's table is drawn by disp23.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        '土星2019年～

        OpenFileName = "saturn.csv"
        DTinp1()
        TisinKoukei = 281.4
        AngleHosei = -95
        SeizaAngle1 = ((Zodiac(9) + 10) + AngleHosei - 180) / 180 * Pai
        SeizaAngle2 = ((Zodiac(10) + 10) + AngleHosei - 180) / 180 * Pai
        SeizaAngle3 = ((Zodiac(11) + 10) + AngleHosei - 180) / 180 * Pai
        Rad2 = 1.55 * Rad
        BTN = 7
        ' disp23 draws its fixed image set whatever BTN is.
        disp23()

    End Sub

    ''' <summary>
    ''' Asks for confirmation; No, the default being Yes, leaves the form open.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        '終了
        Dim buffer As DialogResult = MessageBox.Show("本当に終わりますか？", "確認",
        MessageBoxButtons.YesNo, MessageBoxIcon.Warning,
        MessageBoxDefaultButton.Button1)

        'はいと答えるか、いいえと答えるか
        Select Case buffer
            ' End stops the program at once, without the normal form-closing sequence.
            Case DialogResult.Yes  'はいと答えた
                End
            Case DialogResult.No   'いいえと答えた
        End Select
    End Sub

End Class
