Imports System.IO
Imports System.Reflection
Imports 電柱たわみ量計測

''' <summary>
''' One test for each job of Form1, reached as a user reaches it.
''' </summary>
Public Class JobTests
    <Fact>
    Public Sub StartMakesForm1TheMainFormWithItsResources()
        Dim app = GetType(Form1).Assembly.GetType("電柱たわみ量計測.My.MyApplication")
        Dim a = Activator.CreateInstance(app, True)
        app.GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(a, Nothing)
        Dim f = Assert.IsType(Of Form1)(app.GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(a))
        Assert.False(f.Visible)
        Assert.NotNull(f.Icon)
        Assert.NotNull(f.PictureBox1.Image)
        Assert.NotNull(f.PictureBox1.BackgroundImage)
        Assert.StartsWith("画像による『ＣＰたわみ量』測定ソフト", f.Text)
    End Sub

    <Fact>
    Public Sub LoadPhotoShowsItAtStepOne()
        Dim f = NewForm()
        LoadPhoto(f, Photo("pole.jpg"))
        Assert.Equal(New Size(300, 600), f.Panel1.BackgroundImage.Size)
        Assert.Equal(ImageLayout.Zoom, f.Panel1.BackgroundImageLayout)
        Assert.Null(f.PictureBox1.Image)
        Assert.Equal(Color.Orange, f.Label2.BackColor)
        Assert.Equal("電柱の頂部と地際2点を指定してください。", f.Label18.Text)
        Assert.Contains("ファイル名:pole.jpg", f.Text)
        Assert.True(f.Button2.Enabled And f.Button3.Enabled)
        ' Neither its name nor Exif gives this photo a map position.
        Assert.Equal("", f.Label19.Text)
        Assert.False(f.Button5.Enabled)
        Assert.Equal(1S, Member(f, "Stp"))
        Assert.Equal(-1S, Member(f, "Dx"))
    End Sub

    <Fact>
    Public Sub FileNameCodeGivesMapPosition()
        ' Fnx and Fny by hand: " 431234567890" gives 143 + 24690 / 80000 and 40 + 4 × 2/3 +
        ' 13578 / 120000; " 591234567890" has a 9 at position 3, so 139 + 24690 / 80000 and
        ' 40 + 5 × 2/3 + 13578 / 120000. 世界座標変換X/Y then shift them by a few thousandths.
        For Each c In {("431234-567890", 143.3047947, 42.7823458), ("591234567890", 139.3050962, 43.4488713)}
            Dim f = NewForm()
            LoadPhoto(f, Photo(c.Item1 & ".jpg"))
            Assert.Equal("クリップボードに『" & c.Item1 & "』をコピーしました。(LLsMapで利用可能)", f.Label19.Text)
            Assert.Equal(c.Item1, Clipboard.GetText())
            Assert.True(f.Button5.Enabled)
            Dim xy = CStr(f.Button5.Tag).Split(" "c)
            Assert.Equal(c.Item2, CDbl(xy(0)), 4)
            Assert.Equal(c.Item3, CDbl(xy(1)), 4)
        Next
        ' 13 characters need the dash at 7, and the first six digits must be over 200000.
        For Each name In {"4312345678901", "123456-789012"}
            Dim f = NewForm()
            LoadPhoto(f, Photo(name & ".jpg"))
            Assert.Equal("", f.Label19.Text)
            Assert.False(f.Button5.Enabled)
        Next
    End Sub

    <Fact>
    Public Sub ExifGpsGivesMapPosition()
        ' 43°3'30" N, 141°21'0" E in decimal degrees.
        For Each bigEndian In {False, True}
            Dim f = NewForm()
            LoadPhoto(f, GpsPhoto(bigEndian))
            Assert.Equal("クリップボードに世界測地系座標をコピーしました。(LLsMapで利用可能)", f.Label19.Text)
            Assert.True(f.Button5.Enabled)
            For Each shown In {CStr(f.Button5.Tag), Clipboard.GetText()}
                Dim xy = shown.Split(" "c)
                Assert.Equal(141.35, CDbl(xy(0)), 9)
                Assert.Equal(43 + 3 / 60 + 30 / 3600, CDbl(xy(1)), 9)
            Next
        Next
    End Sub

    ''' <summary>
    ''' The photo with an Exif APP1 segment right after SOI, whose IFD0 points to a GPS IFD with
    ''' GPSLatitude (tag 2) and GPSLongitude (tag 4), each three RATIONALs.
    ''' </summary>
    Function GpsPhoto(bigEndian As Boolean) As String
        Dim tiff As New List(Of Byte)
        Dim put = Sub(v As Long, size As Integer)
                      Dim b = BitConverter.GetBytes(v).Take(size).ToArray()
                      If bigEndian Then Array.Reverse(b)
                      tiff.AddRange(b)
                  End Sub
        tiff.AddRange(Text.Encoding.ASCII.GetBytes(If(bigEndian, "MM", "II")))
        put(42, 2) : put(8, 4)                                  ' IFD0 at 8
        put(1, 2) : put(&H8825, 2) : put(4, 2) : put(1, 4) : put(26, 4) : put(0, 4)  ' GPS IFD at 26
        put(2, 2)
        put(2, 2) : put(5, 2) : put(3, 4) : put(56, 4)            ' latitude at 56
        put(4, 2) : put(5, 2) : put(3, 4) : put(80, 4) : put(0, 4)  ' longitude at 80
        For Each v In {43, 1, 3, 1, 3000, 100, 141, 1, 21, 1, 0, 1}
            put(v, 4)
        Next
        Dim jpg = File.ReadAllBytes(Photo("plain.jpg"))
        Dim app1 As New List(Of Byte) From {&HFF, &HE1, 0, 0}
        app1.AddRange(Text.Encoding.ASCII.GetBytes("Exif" & vbNullChar & vbNullChar))
        app1.AddRange(tiff)
        app1(2) = CByte((app1.Count - 2) \ 256) : app1(3) = CByte((app1.Count - 2) Mod 256)
        Dim target = Path.Combine(Folder, If(bigEndian, "gps-mm.jpg", "gps-ii.jpg"))
        File.WriteAllBytes(target, jpg.Take(2).Concat(app1).Concat(jpg.Skip(2)).ToArray())
        Return target
    End Function

    <Fact>
    Public Sub RotateTurnsThePhotoFromItsFile()
        Dim f = NewForm()
        LoadPhoto(f, Photo("pole.jpg"))
        Press(f.Button2)
        Assert.Equal(New Size(600, 300), f.Panel1.BackgroundImage.Size)
        Assert.True(Pixel(f.Panel1.BackgroundImage, 10, 289).R > 200 And Pixel(f.Panel1.BackgroundImage, 10, 289).G < 80)
        ' Turning right after left starts again from the file: a quarter turn, not back upright.
        Press(f.Button3)
        Assert.Equal(New Size(600, 300), f.Panel1.BackgroundImage.Size)
        Assert.True(Pixel(f.Panel1.BackgroundImage, 589, 10).R > 200 And Pixel(f.Panel1.BackgroundImage, 589, 10).G < 80)
        Assert.Same(f.Panel1.BackgroundImage, f.PictureBox2.BackgroundImage)
    End Sub

    <Fact>
    Public Sub MarkingTopAndBaseStretchesTheView()
        ' Top (150, 100) and base (150, 500) of the photo fill 95% of the 600 px height, so the
        ' vertical scale is 600 × 0.95 / 400 = 1.425 and the sideways one 14.25 with 横拡大倍率 10.
        ' The pole's midpoint (150, 300) lands on the centre (500, 300).
        Dim f = Stretched()
        Assert.Equal(2S, Member(f, "Stp"))
        Assert.Equal(Color.Orange, f.Label3.BackColor)
        Dim v = f.Panel1.BackgroundImage
        Assert.Equal(New Size(1000, 600), v.Size)
        Assert.True(IsDark(Pixel(v, 500, 300)) And IsDark(Pixel(v, 500, 30)))
        Assert.True(IsWhite(Pixel(v, 500, 5)))      ' photo y 93, above the top
        Assert.True(IsWhite(Pixel(v, 570, 300)))    ' photo x 154.9, beside the pole
        ' 20 doubles the sideways stretch: 70 px is now 2.5 photo px from the axis, on the pole.
        f.TextBox1.Text = "20"
        Assert.Equal(2S, Member(f, "Stp"))
        v = f.Panel1.BackgroundImage
        Assert.True(IsDark(Pixel(v, 570, 300)))
        f.CheckBox3.Checked = True
        Assert.NotSame(v, f.Panel1.BackgroundImage)
        Assert.Equal(2S, Member(f, "Stp"))
    End Sub

    <Fact>
    Public Sub TiltCorrectionStandsALeaningPoleUpright()
        ' The pole leans from (100, 100) to (200, 500) of the photo.
        Dim f = NewForm()
        LoadPhoto(f, Photo("leaning.jpg", 50))
        Click(f, 450, 100)
        Click(f, 550, 500)
        Dim upright = f.Panel1.BackgroundImage
        Assert.True(IsDark(Pixel(upright, 500, 60)) And IsDark(Pixel(upright, 500, 540)))
        f.CheckBox1.Checked = False
        Assert.Equal(2S, Member(f, "Stp"))
        Dim v = f.Panel1.BackgroundImage
        Assert.True(IsDark(Pixel(v, 500, 300)))
        Assert.True(IsWhite(Pixel(v, 500, 60)) And IsWhite(Pixel(v, 500, 540)))
    End Sub

    <Fact>
    Public Sub ThreePointMeasurement()
        Dim f = Measured()
        Assert.Equal(4S, Member(f, "Stp"))
        Assert.Equal(Color.Orange, f.Label5.BackColor)
        Assert.Equal("半径＝682 Pic: 183 m", f.Label14.Text)
        Assert.Equal("たわみ量 = 318 mm", f.Label15.Text)
        ' Type A: w = 510 / 182.6 = 2.793, 1.1527w - 0.271w² + 0.0294w³ - 0.0011w⁴ = 1.679.
        Assert.Equal("荷重＝ 168%", f.Label13.Text)
        Dim img = f.PictureBox1.Image
        Assert.True(Near(img, 530, 300, Function(c) c.R > 200 And c.G < 100))   ' the circle
        Assert.Equal(0, Pixel(img, 400, 300).A)
        ' 0 m at y 500 and one mark each 400 / 10.83 = 37 px, up to "10m" at y 130.
        Dim orange = Function(x0 As Integer, y0 As Integer) Enumerable.Range(x0, 30).Any(
            Function(x) Enumerable.Range(y0, 14).Any(Function(y) Pixel(img, x, y).A > 100 And Pixel(img, x, y).G > 100 And Pixel(img, x, y).B < 80))
        Assert.True(orange(500, 130) And orange(500, 500))
        Assert.False(orange(500, 93))
    End Sub

    <Fact>
    Public Sub SlenderPoleThreeAndFourPoints()
        ' S sets 横拡大倍率 to 3. Three points on I = 0.0001 R² above the base (500, 500), with
        ' 10.83 / 400 m a pixel: I = 0.0001 / (3 × 0.02708) h² = 0.001231 h², and at h = 10.58 m
        ' that is 138 mm. R1 = 6.9785 × 10.83² - 24.831 × 10.83 = 550, w = 0.2506 and
        ' 1.8285w - 1.2675w² + 0.5285w³ - 0.0774w⁴ = 0.387.
        Dim f = Stretched()
        f.Check3.Checked = False
        f.RadioButton8.Checked = True
        Assert.Equal("3", f.TextBox1.Text)
        Assert.Equal(2S, Member(f, "Stp"))
        Click(f, 516, 100)
        Click(f, 504, 300)
        Click(f, 500, 500)
        Assert.Equal(4S, Member(f, "Stp"))
        ' The linear term is 0 but for rounding, so its sign may come out either way.
        Assert.Matches("^たわみ=0\.00123\d*×h\^2[+-](0|[\d.]+E-\d+)×h ∴h:地上高\(m\)$", f.Label14.Text)
        Assert.Equal("たわみ量 = 138 mm", f.Label15.Text)
        Assert.Equal("荷重＝ 39%", f.Label13.Text)
        Assert.True(Near(f.PictureBox1.Image, 516, 100, Function(c) c.G > 100 And c.R < 100))

        ' With 3次式, four points on I = R² / 10⁴ + R³ / 10⁶ at 100, 200 and 300 px, 10.83 / 300 m
        ' a pixel: at h = 10.58 m, R = 293.1 px and I = 33.76 px, 33.76 / 3 × 0.03611 = 0.406 m.
        ' w = 406 / 550 = 0.739 gives 0.849.
        f = Stretched()
        f.RadioButton8.Checked = True
        Assert.Equal("頂部・中間部1・中間部2・地際の4点をクリックしてください", f.Label18.Text)
        Click(f, 536, 200)
        Click(f, 512, 300)
        Click(f, 502, 400)
        Assert.Equal(3S, Member(f, "Stp"))
        Click(f, 500, 500)
        Assert.Equal(4S, Member(f, "Stp"))
        Assert.StartsWith("たわみ=0.000256×h^3+0.000923×h^2", f.Label14.Text)
        Assert.Equal("たわみ量 = 406 mm", f.Label15.Text)
        Assert.Equal("荷重＝ 85%", f.Label13.Text)
        Assert.True(Near(f.PictureBox1.Image, 536, 200, Function(c) c.G > 100 And c.R < 100))
    End Sub

    <Fact>
    Public Sub LocalReMeasureUsesTheNewPoints()
        ' (500, 200), (520, 300), (500, 400): R = (20² + 100²) / 40 = 260, d = L / R = 404.5 / 260,
        ' 10.83 × sin(d / 2) × 100 = 760 mm. Defl = 10.83 / 404.5 × 260 × 10 = 69.6, w = 7.32 gives
        ' 2.291 for type A.
        Dim f = Measured()
        Click(f, 500, 200)
        Click(f, 520, 300)
        Assert.Equal("たわみ量 = 318 mm", f.Label15.Text)
        Click(f, 500, 400)
        Assert.Equal(4S, Member(f, "Stp"))
        Assert.Equal("半径＝260 Pic: 70 m", f.Label14.Text)
        Assert.Equal("たわみ量 = 760 mm", f.Label15.Text)
        Assert.Equal("荷重＝ 229%", f.Label13.Text)
    End Sub

    <Fact>
    Public Sub ChangedOptionRecomputes()
        Dim f = Measured()
        ' Type O: w = 180 / 182.6 = 0.986, 1.3416w - 0.427w² + 0.0655w³ - 0.0034w⁴ = 0.967.
        f.RadioButton3.Checked = True
        Assert.Equal("荷重＝ 97%", f.Label13.Text)
        ' A 16 m pole stands 13.5 m; from step 4 the angle is L / R = 0.5934:
        ' 13.5 × sin 0.2967 × 100 = 395 mm.
        f.NumericUpDown1.Value = 16
        Assert.Equal("たわみ量 = 395 mm", f.Label15.Text)
        Assert.Equal(4S, Member(f, "Stp"))

        ' Back at step 2, type A after three S points is the circle through them as at step 3:
        ' R = 5014, d = 0.0799, 10.83 × sin(d / 2) × 1000 / 3 = 144 mm; Defl = 10.83 / 400.4 ×
        ' 5014 × 3 = 407, w = 1.253. The first measurement's L (404.5) would give 146 mm.
        Press(f.Button4)
        f.NumericUpDown1.Value = 13
        f.Check3.Checked = False
        f.RadioButton8.Checked = True
        Click(f, 516, 100) : Click(f, 504, 300) : Click(f, 500, 500)
        f.RadioButton4.Checked = True
        Assert.Equal("たわみ量 = 144 mm", f.Label15.Text)
        Assert.Equal("荷重＝ 107%", f.Label13.Text)
        ' Four S points (SlenderPoleThreeAndFourPoints) stay the cubic: 16 m stands 13.5 m, and at
        ' h = 13.25 m, R = 294.4 px, I = 34.20 px, 34.20 / 3 × 0.045 = 0.513 m; w = 513 / 936.6.
        f = Stretched()
        f.RadioButton8.Checked = True
        Click(f, 536, 200) : Click(f, 512, 300) : Click(f, 502, 400) : Click(f, 500, 500)
        f.NumericUpDown1.Value = 16
        Assert.Equal("たわみ量 = 513 mm", f.Label15.Text)
        Assert.Equal("荷重＝ 70%", f.Label13.Text)
        ' Type A: the circle through the top, the first middle point and the base, R = 864.7,
        ' L = 303.2. S let go sets L, then A takes d = L / R: 10.83 × sin(d / 2) × 1000 / 3 = 630 mm.
        ' Defl = 10.83 / 303.2 × 864.7 × 3 = 92.7, w = 5.502.
        f.NumericUpDown1.Value = 13
        f.RadioButton4.Checked = True
        Assert.Equal("半径＝865 Pic: 93 m", f.Label14.Text)
        Assert.Equal("たわみ量 = 630 mm", f.Label15.Text)
        Assert.Equal("荷重＝ 203%", f.Label13.Text)
        ' S again, with 地上部分の長さ: 13 m above ground; at h = 12.75 m, I = 34.13 px, 0.493 m,
        ' and w = 493 / 856.6.
        f.RadioButton2.Checked = True
        f.RadioButton8.Checked = True
        Assert.Equal("たわみ量 = 493 mm", f.Label15.Text)
        Assert.Equal("荷重＝ 72%", f.Label13.Text)
    End Sub

    <Fact>
    Public Sub StepBack()
        Dim f = Measured()
        Press(f.Button4)
        Assert.Equal(2S, Member(f, "Stp"))
        Assert.Equal(Color.Orange, f.Label3.BackColor)
        Assert.Null(f.PictureBox1.Image)
        Press(f.Button4)
        Assert.Equal(1S, Member(f, "Stp"))
        Assert.Equal(Color.Orange, f.Label2.BackColor)
        Assert.Equal(0S, Member(f, "Dx"))
        Assert.Same(f.PictureBox2.Image, f.Panel1.BackgroundImage)

        ' Escape: from step 3 back to step 2, whose click starts the points again.
        f = Stretched()
        Click(f, 500, 100)
        PressEscape(f)
        Assert.Equal(2S, Member(f, "Stp"))
        Click(f, 500, 100)
        Click(f, 530, 300)
        Click(f, 500, 500)
        Assert.Equal("たわみ量 = 318 mm", f.Label15.Text)
        PressEscape(f)
        Assert.Equal(2S, Member(f, "Stp"))
        PressEscape(f)
        Assert.Equal(1S, Member(f, "Stp"))
        ' At step 1 the top is marked again.
        PressEscape(f)
        Assert.Equal(0S, Member(f, "Dx"))
    End Sub

    <Fact>
    Public Sub StreetViewOpensTheMapsUrl()
        ' Fny returns a Single, 42.779816, so the latitude is 42.7823448; the longitude 143.3047940.
        ' The desktop's opener is a script of this test's that writes down what it is given.
        Dim bin = Directory.CreateDirectory(Path.Combine(Folder, "bin")).FullName
        Dim got = Path.Combine(Folder, "opened.txt")
        File.Delete(got)
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "printf '%s' ""$1"" > '" & got & "'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(bin, "xdg-open")).WaitForExit()
        Dim saved = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", bin & ":" & saved)
        Try
            Dim f = NewForm()
            LoadPhoto(f, Photo("431234-567890.jpg"))
            Press(f.Button5)
            For i = 1 To 50
                If File.Exists(got) AndAlso New FileInfo(got).Length > 0 Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.Equal("https://maps.google.com/maps?q=&layer=c&cbll=42.78234,143.30479", File.ReadAllText(got))
        Finally
            Environment.SetEnvironmentVariable("PATH", saved)
        End Try
    End Sub

    <Fact>
    Public Sub PanelAndButtonsFollowTheWindow()
        Dim f As New Form1
        f.WindowState = FormWindowState.Normal
        f.Size = New Size(1600, 900)
        Assert.Equal(New Size(1554, 730), f.Panel1.Size)
        Assert.Equal(767, f.GroupBox2.Top)
        f.Size = New Size(900, 700)
        Assert.Equal(New Size(1000, 600), f.Panel1.Size)
        Assert.Equal(630, f.GroupBox2.Top)
    End Sub
End Class
