' Measures how far a pole in a photo bends and turns that into an estimated load ratio, using a
' step counter Stp that mouse releases, Button4 and Escape move forward and back. At step 1 the
' user draws a line along the pole, and 拡大 uses it to zoom the photo into Panel1, optionally
' turned and stretched sideways. Later clicks store top, middle and base points in X3/Y3. 外接円 then
' fits a circle, or hands off to the quadratic 外接円S or the cubic 外接円S3, and writes the deflection
' and load labels. Step 4 repeats three-point measurements, reusing the arc length L and the ruler
' scales kept from step 3. Opening a file also reads a position, from the file name or from the
' JPEG's Exif GPS block, for Button5's map link.
Imports System.Drawing.Drawing2D

Public Class Form1
    ''' <summary>
    ''' Result of JPG_GPS: x gets the value found at GPS tag 4 and y the one at tag 2, and both stay
    ''' 0 when nothing is found.
    ''' </summary>
    Public Structure PotoGPS
        Dim x As Double
        Dim y As Double
    End Structure
    ''' <summary>
    ''' Two Shorts and then two Integers make 12 bytes, the layout of one TIFF IFD entry, so one
    ''' FileGet fills the tag, type, count and value or offset in that order.
    ''' </summary>
    Structure Jtag
        Dim Tg0 As Short
        Dim Tg1 As Short
        Dim Dt0 As Integer
        Dim Dt1 As Integer
    End Structure
    ''' <summary>
    ''' Path of the opened image. Button2 and Button3 reload from it, so a rotation always starts
    ''' from the file's own orientation.
    ''' </summary>
    Dim FN As String
    ''' <summary>
    ''' Start of the zoom line in PictureBox1 pixels. Dx -1 means no press has happened since
    ''' opening, 0 means the next release sets the start, and above 0 means the start is set.
    ''' PictureBox1_MouseUp also reads a nonzero Dx as permission to store points at steps 2 to 4.
    ''' </summary>
    Dim Dx As Short, Dy As Short   '画像座標
    ''' <summary>
    ''' End of the zoom line, set by the second release at step 1 just before 拡大 runs.
    ''' </summary>
    Dim Ux As Short, Uy As Short
    ''' <summary>
    ''' Workflow step: 1 draws the zoom line, 2 clicks the top, 3 clicks the middle and base, and 4
    ''' repeats three-point measurements. StpCol shows which step is active.
    ''' </summary>
    Dim Stp As Short
    ''' <summary>
    ''' Clicked points in PictureBox1 pixels after the CheckBox4 offset: slot 0 is the top, 1 the
    ''' middle, and 2 or 3 the base.
    ''' </summary>
    Dim X3(3) As Short
    Dim Y3(3) As Short
    ''' <summary>
    ''' Slot of the last point stored in X3/Y3. It is -1 right after a set has been measured, so the
    ''' next release fills slot 0.
    ''' </summary>
    Dim N As Short
    ''' <summary>
    ''' Nb is the index of the base point of the last measurement: 2 for three points, 3 for four.
    ''' </summary>
    Dim Nb As Short
    ''' <summary>
    ''' L is set at step 3, or at step 4 by 外接円's first pass when step 3 was measured as S (L is
    ''' then 0), and reused at step 4, where 外接円 takes the angle as L / R.
    ''' </summary>
    Dim R As Single, L As Single, DL As Single
    ''' <summary>
    ''' With CheckBox4 checked, every pointer position moves up and left by this many pixels,
    ''' because CShort(True) is -1. A cursor at (300, 200) records (250, 150).
    ''' </summary>
    Dim Dxy As Short = 50
    Structure Line
        Dim Visible As Boolean
        Dim X As Short, Y As Short
    End Structure
    ''' <summary>
    ''' Crosshair position and visibility. The mouse handlers update it and XLine_Vew draws it.
    ''' </summary>
    Public XLine As Line

    ''' <summary>
    ''' Loads the chosen image into Panel1 and PictureBox2, resets to step 1, and looks for a
    ''' position that Button5 can open.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim OFD As OpenFileDialog
        Dim Ggl As String, BName As String
        Dim PGPS As PotoGPS
        Dim InfoPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Dim SekaiXY(1) As Double

        OFD = New OpenFileDialog
        'タイトルを設定する
        OFD.Title = "画像ファイル読み込み"
        '[ファイルの種類]に表示される選択肢を指定する
        OFD.Filter = "写真|*.jpg" & "|画像ファイル|*.jpg;*.png;*.gif;*.bmp" & "|すべてのファイル|*.*"
        'デフォルトで選択されている [ファイルの種類]
        OFD.FilterIndex = 1
        'デフォルトのフォルダを指定する
        OFD.RestoreDirectory = True
        OFD.Multiselect = True
        If OFD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim BMP As Bitmap
            Panel1.BackgroundImageLayout = ImageLayout.Zoom
            ' The same Bitmap goes to Panel1 and to PictureBox2. PictureBox2 also keeps it as
            ' BackgroundImage, which 拡大 redraws from each time.
            BMP = New Bitmap(OFD.FileName)
            Panel1.BackgroundImage = BMP
            PictureBox2.Image = BMP
            PictureBox2.BackgroundImage = PictureBox2.Image
            FN = OFD.FileName    '最後に選択されたファイル保存 
            Dx = 0 : Dy = 0
            PictureBox1.Image = Nothing
            Stp = 1
            StpCol(Stp)
            Button2.Enabled = True
            Button3.Enabled = True

            'タイトルをファイル名に置き換え
            Ggl = Mid(OFD.FileName, InStrRev(OFD.FileName, IO.Path.DirectorySeparatorChar) + 1)

            ' Only the first 70 characters of the current title are kept before the name is
            ' appended, so repeated opens cannot keep lengthening it.
            BName = Mid(Text, 1, 70)
            Text = BName & "ファイル名:" & Ggl & "     by.N.Norrodor"

            '写真のGPS位置を測定します。
            Label19.Text = ""

            Ggl = Mid(Ggl, 1, InStrRev(Ggl, ".") - 1)
            Button5.Enabled = False
            ' And binds tighter than Or, so this accepts any 12-character name, or a 13-character
            ' name with a hyphen at position 7.
            If Len(Ggl) = 12 Or Len(Ggl) = 13 And Mid(Ggl, 7, 1) = "-" Then
                ' Val reads only leading digits, so the first six characters must begin with a
                ' number above 200000.
                If Val(Mid(Ggl, 1, 6)) > 200000 Then
                    My.Computer.Clipboard.Clear()
                    My.Computer.Clipboard.SetText(Ggl)
                    Label19.Text = "クリップボードに『" & Ggl & "』をコピーしました。(LLsMapで利用可能)"
                    Button5.Enabled = True
                    ' Removing the hyphen and adding a leading space leaves the digits at
                    ' positions 2 to 13, the positions Fnx and Fny read.
                    If Mid(Ggl, 7, 1) = "-" Then Ggl = Mid(Ggl, 1, 6) & Mid(Ggl, 8, 6)
                    Ggl = " " & Ggl
                    SekaiXY(0) = Fnx(Ggl)
                    SekaiXY(1) = Fny(Ggl)
                    ' The Fny result goes in as the first argument of each conversion. Button5.Tag
                    ' holds the two results as text separated by one space, and Button5_Click
                    ' splits them back.
                    Button5.Tag = 世界座標変換X(SekaiXY(1), SekaiXY(0)) & " " & 世界座標変換Y(SekaiXY(1), SekaiXY(0))
                End If

            End If
            ' JPG_GPS runs for every image, but its result is used only when the file-name route
            ' left Label19 empty.
            PGPS = JPG_GPS(FN)

            If PGPS.x > 0 And Label19.Text = "" Then
                My.Computer.Clipboard.Clear()
                My.Computer.Clipboard.SetText(PGPS.x & " " & PGPS.y)
                Label19.Text = "クリップボードに世界測地系座標をコピーしました。(LLsMapで利用可能)"
                Button5.Enabled = True
                Button5.Tag = PGPS.x & " " & PGPS.y
            End If
        End If
        OFD.Dispose()
        ' These lines run even when the dialog is cancelled. Dx -1 tells PictureBox1_MouseDown
        ' that the next press starts a new zoom line.
        Dx = -1
        Dy = 0
        TextBox1.Select()
    End Sub

    ''' <summary>
    ''' Rotates a fresh copy of the file rather than the image on screen, so pressing twice still
    ''' gives one quarter turn. StpCol disables this button from step 2 on.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click    '左回転
        Dim BMP As Bitmap
        BMP = New Bitmap(FN)
        BMP.RotateFlip(RotateFlipType.Rotate270FlipNone)
        Panel1.BackgroundImage = BMP
        PictureBox2.Image = BMP
        PictureBox2.BackgroundImage = PictureBox2.Image
        TextBox1.Select()
    End Sub

    ''' <summary>
    ''' Same as Button2, with the quarter turn in the other direction.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click    '右回転
        Dim BMP As Bitmap
        BMP = New Bitmap(FN)
        BMP.RotateFlip(RotateFlipType.Rotate90FlipNone)
        Panel1.BackgroundImage = BMP
        PictureBox2.Image = BMP
        PictureBox2.BackgroundImage = PictureBox2.Image
        TextBox1.Select()
    End Sub

    Private Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
        Dim MogBtn As Short, Xa As Single, Ya As Single
        ' MouseButtons.Left is 1048576, so integer division gives 1 for left, 2 for right and 4
        ' for middle. Any of these counts as pressed, and only no button gives 0.
        MogBtn = CInt(e.Button) \ CInt(MouseButtons.Left)
        Xa = e.X + CShort(CheckBox4.Checked) * Dxy
        Ya = e.Y + CShort(CheckBox4.Checked) * Dxy
        If MogBtn Then           'マウス左ボタン押下
            XLine.X = CShort(Xa)
            XLine.Y = CShort(Ya)
            XLine.Visible = True
            XLine_Vew()
            ' The first press after opening moves Dx from -1 to 0, so the matching release becomes
            ' the start point in PictureBox1_MouseUp.
            If Dx = -1 Then Dx = 0
        Else
            If Stp >= 2 Then
                XLine.X = CShort(Xa)
                XLine.Y = CShort(Ya)
                XLine.Visible = True
                XLine_Vew()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gives live feedback: at step 1 a red line from the start point to the cursor, at steps 2 to
    ''' 4 a crosshair, and at steps 3 and 4 orange lines through the points already clicked.
    ''' CreateGraphics drawings vanish on the next Refresh, so each branch refreshes first and then
    ''' redraws.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseMove
        ' Xa and Ya are Shorts here, while the other mouse handlers use Singles.
        Dim MogBtn As Short, Xa As Short, Ya As Short
        MogBtn = CInt(e.Button) \ CInt(MouseButtons.Left)
        Xa = e.X + CShort(CheckBox4.Checked) * Dxy
        Ya = e.Y + CShort(CheckBox4.Checked) * Dxy

        If Stp = 0 Then Exit Sub

        ' With the button up and a start set, only the rubber line is drawn, because the crosshair
        ' was hidden when the start was taken.
        If MogBtn = 0 And Dx > 0 And Stp = 1 Then                  'マウス左ボタン押下ｾｯﾄ完了、ボタン離上中
            PictureBox1.Refresh()
            Dim G As Graphics = PictureBox1.CreateGraphics
            Dim P As New Pen(Color.Red, 2)               '色、幅を指定
            G.DrawLine(P, Dx, Dy, Xa, Ya)
            G.Dispose() : P.Dispose()
        ElseIf MogBtn And Dx = 0 And Stp = 1 Then  'マウス左ボタン押下開始
            XLine.X = Xa
            XLine.Y = Ya
            PictureBox1.Refresh()
            XLine_Vew()
        ElseIf MogBtn And Dx > 0 And Stp = 1 Then  'マウス左ボタン押下中
            XLine.X = Xa
            XLine.Y = Ya
            PictureBox1.Refresh()
            Dim G As Graphics = PictureBox1.CreateGraphics
            Dim P As New Pen(Color.Red, 2)               '色、幅を指定
            G.DrawLine(P, Dx, Dy, Xa, Ya)
            G.Dispose() : P.Dispose()
            XLine_Vew()

        End If

        If Stp = 2 Then
            XLine.X = Xa
            XLine.Y = Ya
            PictureBox1.Refresh()
            XLine_Vew()
        ElseIf Stp = 3 Or Stp = 4 Then
            PictureBox1.Refresh()
            XLine.X = Xa
            XLine.Y = Ya
            XLine_Vew()
            Dim G As Graphics = PictureBox1.CreateGraphics
            Dim P As New Pen(Color.Orange, 2)               '色、幅を指定
            ' N counts the points already stored at this step, so the drawn chain joins 1–0, 1–2
            ' and 3–2 and then runs from the last point to the cursor. After a measurement N is
            ' -1, no case matches, and only the crosshair shows.
            If N = 0 Then
                G.DrawLine(P, X3(N), Y3(N), Xa, Ya)
            ElseIf N = 1 Then  '２点入力済み
                G.DrawLine(P, X3(1), Y3(1), X3(0), Y3(0))
                G.DrawLine(P, X3(N), Y3(N), Xa, Ya)
            ElseIf N = 2 Then  '３点入力済み
                G.DrawLine(P, X3(1), Y3(1), X3(0), Y3(0))
                G.DrawLine(P, X3(1), Y3(1), X3(2), Y3(2))
                G.DrawLine(P, X3(N), Y3(N), Xa, Ya)
            ElseIf N = 3 Then  '４点入力済み
                G.DrawLine(P, X3(1), Y3(1), X3(0), Y3(0))
                G.DrawLine(P, X3(1), Y3(1), X3(2), Y3(2))
                G.DrawLine(P, X3(3), Y3(3), X3(2), Y3(2))
                G.DrawLine(P, X3(N), Y3(N), Xa, Ya)
            End If
            G.Dispose() : P.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Commits clicks on release. At step 1 the first release sets the zoom start and the second
    ''' runs 拡大. At steps 2 to 4 each release stores a point, and a measurement runs once a set is
    ''' complete.
    ''' </summary>
    Private Sub PictureBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseUp
        Dim MogBtn As Short, Xa As Single, Ya As Single
        MogBtn = CInt(e.Button) \ CInt(MouseButtons.Left)
        Xa = e.X + CShort(CheckBox4.Checked) * Dxy
        Ya = e.Y + CShort(CheckBox4.Checked) * Dxy
        If MogBtn <> 0 And Stp = 1 Then
            If Dx = 0 Then
                Dx = CShort(Xa) : Dy = CShort(Ya)    'マウスダウン中座標を出発点とする
                XLine.Visible = False
            ElseIf Dx > 0 Then
                Ux = CShort(Xa) : Uy = CShort(Ya)  'マウスアップ時座標終着点とする
                拡大()                    '画像拡大処理へ
            End If
        ElseIf MogBtn <> 0 And Dx <> 0 Then
            XLine.Visible = False
            If Stp = 2 Then
                Stp = Stp + 1 : StpCol(Stp)
                ' The top point opens a new set. Clearing L makes the next 外接円 pass compute it
                ' again, as at step 3.
                N = 0 : X3(0) = CShort(Xa) : Y3(0) = CShort(Ya)
                L = 0
            ElseIf Stp = 3 Then
                N = N + 1
                X3(N) = CShort(Xa) : Y3(N) = CShort(Ya)
                ' Three points finish the set unless both RadioButton8 and Check3 are checked, in
                ' which case a fourth point is awaited. Nb tells the measurement which slot holds
                ' the base.
                If N = 2 And (RadioButton8.Checked = False Or Check3.Checked = False) Then
                    Nb = N
                    外接円()  '測定処理へ
                    Stp = Stp + 1 : StpCol(Stp)
                    ' N -1 makes the next release at step 4 write into slot 0.
                    N = -1
                End If
                ' The four-point path goes straight to 外接円S3, with the base in slot 3.
                If N = 3 And RadioButton8.Checked Then
                    Nb = N
                    外接円S3()  '測定処理へ
                    Stp = Stp + 1 : StpCol(Stp)
                    N = -1
                End If
            ElseIf Stp = 4 Then
                ' Step 4 never advances: every three releases overwrite slots 0 to 2 and run 外接円
                ' again with the L kept from step 3.
                N = N + 1
                X3(N) = CShort(Xa) : Y3(N) = CShort(Ya)
                If N = 2 Then
                    Nb = N
                    外接円()  '測定処理へ
                    N = -1
                End If
            End If
            TextBox1.Select()
        End If
    End Sub

    ''' <summary>
    ''' Moves the orange highlight from the previous step's label to the new step's label and sets
    ''' the prompt texts. PrevStp is Static, so it remembers the last step between calls. It starts
    ''' at 0, so the first call clears Label1.
    ''' </summary>
    Private Sub StpCol(NewStp As Short)  'ステップによってバックカラー表示
        Static PrevStp As Short
        Select Case PrevStp
            Case 0
                Label1.BackColor = Color.Transparent
            Case 1
                Label2.BackColor = Color.Transparent
            Case 2
                Label3.BackColor = Color.Transparent
            Case 3
                Label4.BackColor = Color.Transparent
            Case 4
                Label5.BackColor = Color.Transparent
            Case 5
                Label17.BackColor = Color.Transparent
        End Select
        Select Case NewStp
            Case 0
                Label1.BackColor = Color.Orange
                Label18.Text = "電柱画像ファイルを選択してください。"
                Label18.Visible = True
                Label25.Text = "電柱画像ファイルを選択してください"
                Label25.Visible = True
            Case 1
                Label2.BackColor = Color.Orange
                Label25.Text = "電柱の頂部と地際2点を指定してください"
                Label25.Visible = True
                Label18.Text = "電柱の頂部と地際2点を指定してください。"
                Label18.Visible = True
            Case 2
                Button2.Enabled = False : Button3.Enabled = False
                Label3.BackColor = Color.Orange
                ' Four points are requested only when both RadioButton8 and Check3 are checked,
                ' the same test PictureBox1_MouseUp uses to wait for a fourth click.
                If RadioButton8.Checked = False Or Check3.Checked = False Then
                    Label18.Text = "頂部・中間部・地際の3点をクリックしてください"
                    Label18.Visible = True
                    Label25.Text = "頂部・中間部・地際の3点をクリックしてください"
                    Label25.Visible = True
                Else
                    Label18.Text = "頂部・中間部1・中間部2・地際の4点をクリックしてください"
                    Label18.Visible = True
                    Label25.Text = "頂部・中間部1・中間部2・地際の4点をクリックしてください"
                    Label25.Visible = True
                End If
            Case 3
                Label4.BackColor = Color.Orange
                Label18.Text = "中間部・地際をクリックしてください。"
                Label18.Visible = True
                Label25.Visible = False
            Case 4
                Label5.BackColor = Color.Orange
                Label18.Visible = False
                Label18.Text = "たわみの大きな箇所の3点をクリックしてください。"
                Label18.Visible = True
                Label25.Visible = False
            Case 5
                Label17.BackColor = Color.Orange
                Label18.Visible = False
                Label25.Visible = False
        End Select
        PrevStp = NewStp
    End Sub

    ''' <summary>
    ''' Steps back one stage. From step 2 it drops the zoom by restoring the unmagnified image and
    ''' sets Dx to 0 so a new line can be drawn. From step 4 it returns to step 2, which keeps the
    ''' zoom but clears the overlay, so the top is clicked again.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click  '戻る
        If Stp = 2 Then
            Stp = Stp - 1 : StpCol(Stp)
            Dx = 0
            PictureBox1.Image = Nothing
            Panel1.BackgroundImage = PictureBox2.Image
        ElseIf Stp = 3 Then
            Stp = Stp - 1 : StpCol(Stp)
        ElseIf Stp = 4 Then
            Stp = 2 : StpCol(Stp)
            PictureBox1.Image = Nothing
            PictureBox1.Refresh()
        ElseIf Stp = 5 Then
            Stp = 4
            N = -1
            StpCol(Stp)
        ElseIf Stp = 1 Then
            Dx = 0
        End If
        PictureBox1.Refresh()
    End Sub

    ''' <summary>
    ''' Fits a circle through points 0 (top), 1 (middle) and Nb (base). It turns the bend into
    ''' deflection in mm and a load ratio for the chosen pole type. With RadioButton8 checked, it
    ''' hands off to 外接円S instead, or to 外接円S3 when four points are held.
    ''' </summary>
    Private Sub 外接円()
        Dim a As Single, b As Single, c As Single, d As Single
        Dim te As Single, tu As Single, t As Single
        Dim cosa As Single, hL As Single
        Dim Weight As Single, Defl As Single, R1 As Single
        Dim Fg(0 To 3) As Single, m As Single
        Dim i As Short

        ' nHb keeps the ruler scale between calls. Only passes that compute L also set it.
        Static nHb(1) As Short
        If RadioButton8.Checked And Nb = 3 Then
            外接円S3()
        ElseIf RadioButton8.Checked Then
            外接円S()  'S細径 ３次式
        Else
            ' hL is the length used, in metres. With RadioButton1 the value is cut to five sixths
            ' up to 15, and above 15 reduced by 2.5, because 5 / 2 is evaluated first. So 12 gives
            ' 10 and 16 gives 13.5.
            If RadioButton1.Checked Then
                If NumericUpDown1.Value > 15 Then
                    hL = NumericUpDown1.Value - 5 / 2
                Else
                    hL = NumericUpDown1.Value * 5 / 6
                End If
            Else
                hL = NumericUpDown1.Value
            End If

            ' te is the top–base chord, tu the top–middle chord and t the middle–base chord, all
            ' in pixels.
            te = ((X3(0) - X3(Nb)) ^ 2 + (Y3(0) - Y3(Nb)) ^ 2) ^ 0.5
            tu = ((X3(0) - X3(1)) ^ 2 + (Y3(0) - Y3(1)) ^ 2) ^ 0.5
            t = ((X3(1) - X3(Nb)) ^ 2 + (Y3(1) - Y3(Nb)) ^ 2) ^ 0.5
            ' The law of cosines gives the cosine of the angle at the middle point, and m is its
            ' sine. The circumradius is te / (2 m): with a right angle there, m is 1 and a
            ' 100-pixel chord gives R 50.
            cosa = (tu ^ 2 + t ^ 2 - te ^ 2) / (2 * tu * t)
            m = (1 - cosa ^ 2) ^ 0.5
            R = te / m / 2
            Label14.Text = "半径＝" & Format(CInt(R), "#,### Pic:")
            ' With step 3 measured as S, L is still 0 and this pass stands in for step 3.
            Dim Stp3 As Boolean = (Stp = 3 Or L = 0)
            If Stp3 Then '2013/08/12
                L = t + tu
                ' c is the cosine of the central angle over chord te, from the isosceles triangle
                ' centre–top–base. While c is positive, the Atan returns that angle itself as d.
                c = (2 * R ^ 2 - te ^ 2) / (2 * R ^ 2)   'cosθ/2
                d = Math.Atan(((1 - c ^ 2) ^ 0.5) / c)  'TAN(θ/2)
            Else
                ' At step 4, L from the step-3 pass is reused.
                d = L / R
            End If

            ' hL times sin(d / 2) gives metres, times 1000 gives mm, and the result is divided by
            ' TextBox1's value, the factor 拡大 puts into ss.R. With hL 10, d 0.04 and TextBox1 3:
            ' 10 × sin 0.02 ≈ 0.2 m, so 200 mm / 3 shows as 67 mm.
            DL = hL * Math.Sin(d / 2) * 1000 / Val(TextBox1.Text)      'mm
            Label15.Text = "たわみ量 = " & Format(DL, "##0 mm")

            '一般電柱
            If RadioButton3.Checked Then
                ' Each pole type sets c and four coefficients, and 耐塩Check picks a second set for
                ' three of the types. If no type is checked, c and Fg stay 0 and the load comes
                ' out 0.
                c = 180.0#
                Fg(3) = -0.0034
                Fg(2) = 0.0655
                Fg(1) = -0.427
                Fg(0) = 1.3416
            ElseIf RadioButton4.Checked = True Then    'OL球状根本
                If 耐塩Check.Checked = False Then
                    c = 510.0#
                    Fg(3) = -0.0011
                    Fg(2) = 0.0294
                    Fg(1) = -0.271
                    Fg(0) = 1.1527
                Else
                    c = 230.0#
                    Fg(3) = 0.0513
                    Fg(2) = -0.4442
                    Fg(1) = 1.3509
                    Fg(0) = 0.0996
                End If
            ElseIf RadioButton5.Checked Then           'OL長円
                If 耐塩Check.Checked = False Then
                    c = 230.0#
                    Fg(3) = -0.0082
                    Fg(2) = 0.1243
                    Fg(1) = -0.6443
                    Fg(0) = 1.562
                Else
                    c = 235.0#
                    Fg(3) = 0.071
                    Fg(2) = -0.5319
                    Fg(1) = 1.496
                    Fg(0) = -0.0063
                End If
            ElseIf RadioButton6.Checked Then           'C
                If 耐塩Check.Checked = False Then
                    c = 180.0#
                    Fg(3) = -0.0159
                    Fg(2) = 0.1857
                    Fg(1) = -0.7588
                    Fg(0) = 1.6177
                Else
                    c = 212.0#
                    Fg(3) = 0.0403
                    Fg(2) = -0.3389
                    Fg(1) = 1.2676
                    Fg(0) = 0
                End If
            ElseIf RadioButton7.Checked Then            'D
                c = 156.0#
                Fg(3) = -0.0307
                Fg(2) = 0.2605
                Fg(1) = -0.8104
                Fg(0) = 1.5981
            ElseIf RadioButton8.Checked Then            'S
                c = 125.0#
                Fg(3) = -0.0774
                Fg(2) = 0.5285
                Fg(1) = -1.2675
                Fg(0) = 1.8285
            End If

            '球状根本
            Dim A1 As Single
            A1 = (2 * c ^ 2 - hL ^ 2) / (2 * c ^ 2)
            R1 = Math.Sin(Math.Atan((1 - A1 ^ 2) ^ 0.5 / A1) / 2) * hL * 1000
            ' Defl is the length above ground, hL minus NumericUpDown2, divided by the pixel arc
            ' L, times the radius R and TextBox1's value.
            Defl = (hL - NumericUpDown2.Value) / L * R * Val(TextBox1.Text)

            ' The ratio w = c / Defl goes through Fg(3)w⁴ + Fg(2)w³ + Fg(1)w² + Fg(0)w, which has
            ' no constant term. With c 180 and Defl 360, w is 0.5, and the general-pole
            ' coefficients give about 0.572, shown as 57%.
            Weight = c / Defl
            Weight = Fg(3) * Weight ^ 4 + Fg(2) * Weight ^ 3 + Fg(1) * Weight ^ 2 + Fg(0) * Weight  '電柱たわみ量 /適正荷重

            Label13.Text = "荷重＝ " & Format(Weight, "#00%")

            Label14.Text = Label14.Text & Format(Defl, " ##0 m")

            '中心座標計算
            te = (-(X3(0) - X3(1))) / (Y3(0) - Y3(1))            '１－２点の中点と３－４点の中点を結ぶ垂線の式を作る  y=te*x+tu
            tu = (Y3(0) + Y3(1)) / 2 - te * (X3(0) + X3(1)) / 2
            t = (-(X3(1) - X3(Nb))) / (Y3(1) - Y3(Nb))
            d = (Y3(1) + Y3(Nb)) / 2 - t * (X3(1) + X3(Nb)) / 2
            ' Intersects the perpendicular bisectors of 0–1 and 1–Nb. Points 0 and 1, and points 1
            ' and Nb, must differ in Y, or a slope divides by zero.
            a = (d - tu) / (te - t)    '中点を求める
            b = te * a + tu

            Dim G As Graphics
            Dim bmp_Img As Bitmap
            ' Each call draws on a new bitmap, so earlier circles and rulers are dropped.
            bmp_Img = New Bitmap(PictureBox1.Width, PictureBox1.Height)
            G = Graphics.FromImage(bmp_Img)
            G.DrawEllipse(Pens.Red, a - R, b - R, R * 2, R * 2)      '円を描く

            If Stp3 Then
                ' The scale is set only with L, in pixels per metre over hL minus the hidden
                ' length, and Static keeps it for step 4. It is stored as a Short, so it is
                ' rounded: 500 px over 10.33 m gives 48. nHb(1) is the y of 0 m, below the base by
                ' the hidden length.
                nHb(0) = (Y3(Nb) - Y3(0)) / (hL - NumericUpDown2.Value)
                nHb(1) = Y3(Nb) + nHb(0) * NumericUpDown2.Value
            End If
            ' Ruler labels run from 0 m to the whole metres of hL, placed with the stored scale.
            ' At step 4 they stay where the step-3 pass put them.
            For i = 0 To Int(hL)
                G.DrawString(i & "m", TextBox2.Font, Brushes.Orange, PictureBox1.Width / 2, nHb(1) - nHb(0) * i)
            Next
            G.Dispose()
            PictureBox1.Image = bmp_Img
            PictureBox1.Refresh()
            TextBox1.Select()
        End If
    End Sub

    ''' <summary>
    ''' Four-point measurement for the S type. It fits a cubic through the base (the origin), both
    ''' middle points and the top, with height above the base as the variable and sideways offset as
    ''' the value. The fit is extended down to 0 m (red), fitted again from there and turned by a
    ''' unit pair built from its slope (blue), then the turned points are fitted again (green). A
    ''' final pass in metres gives the deflection formula, the deflection in mm and the load ratio.
    ''' </summary>
    Private Sub 外接円S3()
        Dim hL As Single, c As Single
        ' This local R hides the form's field R, so the radius kept for 外接円 is left unchanged.
        Dim R As Single
        Dim Weight As Single, R1 As Single
        Dim Fg(0 To 3) As Single
        Dim i As Short

        Dim Fx As Single, FY As Single, EL As Single
        Dim E() As Complex '複素数
        Dim T1, T2, T3 As Complex   '複素数
        Dim Ax(), Ay(), Aa() As Double
        Dim Fg1(0 To 20) As Point
        ' Ruler scale kept between calls, as in 外接円S.
        Static N3(1) As Short
        If RadioButton1.Checked Then
            If NumericUpDown1.Value <= 15 Then
                hL = NumericUpDown1.Value * 5 / 6
            Else
                hL = NumericUpDown1.Value - 5 / 2
            End If
        Else
            hL = NumericUpDown1.Value
        End If

        ReDim E(6)
        ReDim Ax(3), Ay(3), Aa(3)
        E(0).R = Y3(3) : E(0).I = X3(3)               '複素数につめる
        E(1).R = -(Y3(2) - Y3(3)) : E(1).I = X3(2) - X3(3)
        E(2).R = -(Y3(1) - Y3(3)) : E(2).I = X3(1) - X3(3)
        E(3).R = -(Y3(0) - Y3(3)) : E(3).I = X3(0) - X3(3)
        Ax(0) = 0.0# : Ay(0) = 0.0#
        For i = 1 To 3
            Ax(i) = E(i).R
            Ay(i) = E(i).I
        Next
        ' Foln3 fills Aa from the four Ax/Ay pairs. The code then reads Aa(1) to Aa(3) as the x,
        ' x² and x³ coefficients, with no constant term.
        Foln3(Ax, Ay, Aa)

        ' Fx is how far below the base the 0 m level lies: the top's height times hL / (hL −
        ' NumericUpDown2), minus that height. A top 500 px up with hL 10 and 0.5 gives about 26
        ' px.
        Fx = E(3).R * hL / (hL - NumericUpDown2.Value) - E(3).R     '描画Ｘ上限
        For i = 0 To 20
            ' EL runs from −Fx at i 0 up to the top's height at i 20.
            EL = (E(3).R + Fx) / 20 * i - Fx             '描画Ｘ座標
            Fg1(i).Y = E(0).R - EL                         '描画Ｘ座標変換
            FY = Aa(3) * EL ^ 3 + Aa(2) * EL ^ 2 + Aa(1) * EL        '描画Ｙ
            Fg1(i).X = E(0).I + FY      '描画Ｙ座標変換
        Next

        '座標に変換
        T1.R = Fg1(0).Y
        ' T1 keeps the curve's point at 0 m, which becomes the origin for the next fit.
        T1.I = Fg1(0).X

        '描画
        Dim G As Graphics
        Dim bmp_Img As Bitmap
        bmp_Img = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        G = Graphics.FromImage(bmp_Img)
        G.DrawLines(Pens.Red, Fg1)

        '座標の再取得
        E(0).R = T1.R
        E(0).I = T1.I
        ' Offsets are now measured from that 0 m point instead of the clicked base.
        E(1).R = -(Y3(2) - E(0).R) : E(1).I = X3(2) - E(0).I      '複素数につめる
        E(2).R = -(Y3(1) - E(0).R) : E(2).I = X3(1) - E(0).I
        E(3).R = -(Y3(0) - E(0).R) : E(3).I = X3(0) - E(0).I
        Ax(0) = 0.0# : Ay(0) = 0.0#
        For i = 1 To 3
            Ax(i) = E(i).R
            Ay(i) = E(i).I
        Next
        Foln3(Ax, Ay, Aa)                                         '近似直線座標の再近似
        ' T2 holds the cosine and minus the sine of atan(Aa(1)), the fitted slope at the origin. A
        ' slope of 0.75 gives 0.8 and −0.6.
        T2.R = 1 / ((1 + Aa(1) ^ 2) ^ 0.5)      'cos
        T2.I = -Aa(1) / ((1 + Aa(1) ^ 2) ^ 0.5) 'sin =-係数b(θb=Atan(b))
        For i = 0 To 20
            T1.R = E(3).R / 20 * i                               '接線座標(0～５)に逆座標変換
            T1.I = Aa(3) * T1.R ^ 3 + Aa(2) * T1.R ^ 2 + Aa(1) * T1.R '近似座標(0,0)とする
            T3 = iPro(T1, T2)                                 '回転座標(θ=-θb)
            Fg1(i).Y = E(0).R - T3.R   '描画Ｘ座標変換
            Fg1(i).X = E(0).I + T3.I   '描画Ｙ座標変換
        Next

        G.DrawLines(Pens.Blue, Fg1)

        '軸の再近似
        E(4) = iPro(E(1), T2)
        ' E(4) to E(6) are the three offsets passed through iPro with T2, and the fit is repeated
        ' on them to draw the green axis.
        E(5) = iPro(E(2), T2)
        E(6) = iPro(E(3), T2)
        For i = 1 To 3
            Ax(i) = E(i + 3).R
            Ay(i) = E(i + 3).I
        Next
        Foln3(Ax, Ay, Aa)                                ' E(o)(0,0),E(4),E(5),E(6)新座標データ
        For i = 1 To 20
            EL = E(6).R / 20 * i            '描画Ｘ座標
            Fg1(i).Y = Fg1(0).Y - EL          '描画Ｘ座標変換
            FY = Aa(3) * EL ^ 3 + Aa(2) * EL ^ 2 + Aa(1) * EL     '描画Ｙ
            Fg1(i).X = Fg1(0).X + FY          '描画Ｙ座標変換
        Next
        G.DrawLines(Pens.Green, Fg1)                     '新直線軸描画
        ' Metres per pixel of height: hL over the top's height above 0 m, so 10 m over 500 px
        ' gives 0.02.
        R = hL / E(3).R

        ' Sideways offsets are divided by TextBox1's value and then everything is scaled to
        ' metres. The fit, the turn and the second fit are then repeated in those units.
        E(4).I = E(1).I / Val(TextBox1.Text) * R
        E(5).I = E(2).I / Val(TextBox1.Text) * R
        E(6).I = E(3).I / Val(TextBox1.Text) * R
        E(4).R = E(1).R * R
        E(5).R = E(2).R * R
        E(6).R = E(3).R * R
        For i = 1 To 3
            Ax(i) = E(i + 3).R
            Ay(i) = E(i + 3).I
        Next
        Foln3(Ax, Ay, Aa)
        T2.R = 1 / ((1 + Aa(1) ^ 2) ^ 0.5)      'cos
        T2.I = -Aa(1) / ((1 + Aa(1) ^ 2) ^ 0.5) 'sin =-係数b(θb=Atan(b))

        E(4) = iPro(E(4), T2)
        E(5) = iPro(E(5), T2)
        E(6) = iPro(E(6), T2)
        For i = 1 To 3
            Ax(i) = E(i + 3).R
            Ay(i) = E(i + 3).I
        Next

        Foln3(Ax, Ay, Aa)                                ' E(o)(0,0),E(4),E(5),E(6)新座標データ
        ' The sign test only chooses '+' or '-' before the magnitude of the linear term.
        If Aa(1) > 0 Then
            Label14.Text = "たわみ=" & Aa(3).ToString("G3") & "×h^3+" & Aa(2).ToString("G3") & "×h^2+" & Math.Abs(Aa(1)).ToString("G3") & "×h ∴h:地上高(m)"
        Else
            Label14.Text = "たわみ=" & Aa(3).ToString("G3") & "×h^3+" & Aa(2).ToString("G3") & "×h^2-" & Math.Abs(Aa(1)).ToString("G3") & "×h ∴h:地上高(m)"
        End If

        ' Deflection is the fitted offset at 0.25 m below hL, converted to mm, so with hL 10 the
        ' cubic is evaluated at 9.75.
        DL = Math.Abs(Aa(3) * (hL - 0.25) ^ 3 + Aa(2) * (hL - 0.25) ^ 2 + Aa(1) * (hL - 0.25)) * 1000
        Label15.Text = "たわみ量 = " & Format(DL, "##0 mm")

        ' The ruler scale is taken from the first and last points of the green curve, only at step
        ' 3. It is kept in the Static N3 and rounded, because N3 is a Short.
        If Stp = 3 Then
            N3(0) = (Fg1(0).Y - Fg1(20).Y) / hL '勾配
            N3(1) = Fg1(0).Y
        End If
        For i = 0 To Int(hL)
            G.DrawString(i & "m", TextBox2.Font, Brushes.Orange, PictureBox1.Width / 2 + 20, N3(1) - N3(0) * i - 10)
        Next
        G.Dispose()
        PictureBox1.Image = bmp_Img
        If RadioButton8.Checked Then
            c = 125.0#
            Fg(3) = -0.0774
            Fg(2) = 0.5285
            Fg(1) = -1.2675
            Fg(0) = 1.8285

        End If
        ' R1 depends only on hL: hL 10 gives 449.54. A DL of 225 mm then gives w ≈ 0.50, and the S
        ' coefficients turn that into about 0.66, shown as 66%.
        R1 = 6.9785 * hL ^ 2 - 24.831 * hL
        Weight = DL / R1
        Weight = Fg(3) * Weight ^ 4 + Fg(2) * Weight ^ 3 + Fg(1) * Weight ^ 2 + Fg(0) * Weight  '2013.07.17
        Label13.Text = "荷重＝ " & Format(Weight, "#00%")
        TextBox1.Select()
    End Sub

    ''' <summary>
    ''' Three-point measurement for the S type, using a quadratic through the base instead of the
    ''' cubic. The stages are the same as in 外接円S3: extend to 0 m (red), fit again and turn by the
    ''' slope pair (blue), fit the turned points (green), then repeat in metres for the formula, the
    ''' deflection and the load ratio.
    ''' </summary>
    Private Sub 外接円S()
        Dim hL As Single, c As Single
        ' This local R hides the form's field R, as in 外接円S3.
        Dim te As Single, tu As Single, R As Single
        Dim Weight As Single, R1 As Single
        Dim Fg(0 To 3) As Single
        Dim i As Short
        Dim Fx As Single, FY As Single, EL As Single
        Dim E() As Complex '複素数
        Dim T1, T2, T3, T4 As Complex   '複素数
        Dim Fg1(0 To 20) As Point
        Static N3(1) As Short
        If RadioButton1.Checked Then
            If NumericUpDown1.Value <= 15 Then
                hL = NumericUpDown1.Value * 5 / 6
            Else
                hL = NumericUpDown1.Value - 5 / 2
            End If
        Else
            hL = NumericUpDown1.Value
        End If
        ReDim E(6)
        E(0).R = Y3(2) : E(0).I = X3(2)               '複素数につめる
        E(1).R = -(Y3(1) - Y3(2)) : E(1).I = X3(1) - X3(2)
        E(2).R = -(Y3(0) - Y3(2)) : E(2).I = X3(0) - X3(2)
        ' te and tu are a and b in y = a·x² + b·x through the two offsets. Since y / x is linear
        ' in x, its slope gives a and its value at x1 gives b: points (1, 3) and (2, 8) give a 1
        ' and b 2. The middle and top must differ in height from the base and from each other.
        te = (E(2).I / E(2).R - E(1).I / E(1).R) / (E(2).R - E(1).R)
        tu = E(1).I / E(1).R - E(1).R * te
        Fx = E(2).R * hL / (hL - NumericUpDown2.Value) - E(2).R     '描画Ｘ上限
        For i = 0 To 20
            EL = (E(2).R + Fx) / 20 * i - Fx             '描画Ｘ座標
            Fg1(i).Y = E(0).R - EL                         '描画Ｘ座標変換
            FY = te * EL ^ 2 + tu * EL        '描画Ｙ
            Fg1(i).X = E(0).I + FY      '描画Ｙ座標変換
        Next

        '座標に変換
        T1.R = Fg1(0).Y
        T1.I = Fg1(0).X

        '描画
        Dim G As Graphics
        Dim bmp_Img As Bitmap
        bmp_Img = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        G = Graphics.FromImage(bmp_Img)
        G.DrawLines(Pens.Red, Fg1)

        '座標の再取得
        E(0).R = T1.R
        ' The new origin is the 0 m end of the red curve, and the quadratic is fitted again from
        ' there.
        E(0).I = Fg1(0).X
        E(1).R = -(Y3(1) - E(0).R) : E(1).I = X3(1) - E(0).I      '複素数につめる
        E(2).R = -(Y3(0) - E(0).R) : E(2).I = X3(0) - E(0).I
        te = (E(2).I / E(2).R - E(1).I / E(1).R) / (E(2).R - E(1).R)
        tu = E(1).I / E(1).R - E(1).R * te

        ' The slope of the quadratic at the origin is tu, so T2 is built from tu the same way
        ' 外接円S3 builds it from Aa(1).
        T2.R = 1 / ((1 + tu ^ 2) ^ 0.5)      'cos
        T2.I = -tu / ((1 + tu ^ 2) ^ 0.5) 'sin =-係数b(θb=Atan(b))

        For i = 0 To 20
            T3.R = E(2).R / 20 * i                               '接線座標(0～５)に逆座標変換
            T3.I = te * T3.R ^ 2 + tu * T3.R         '近似座標(0,0)とする
            T4 = iPro(T3, T2)                                 '回転座標(θ=-θb)
            Fg1(i).Y = E(0).R - T4.R   '描画Ｘ座標変換
            Fg1(i).X = E(0).I + T4.I   '描画Ｙ座標変換
            ' At i 0, T1 becomes the gap between the first blue point and the stored 0 m point.
            ' Every blue point is then moved back by that gap, so the curve starts on that point.
            If i = 0 Then T1.R = Fg1(0).Y - T1.R : T1.I = Fg1(0).X - T1.I
            Fg1(i).Y = Fg1(i).Y - T1.R
            Fg1(i).X = Fg1(i).X - T1.I
        Next
        G.DrawLines(Pens.Blue, Fg1)

        '軸の再近似
        E(3) = iPro(E(1), T2)
        E(4) = iPro(E(2), T2)
        te = (E(4).I / E(4).R - E(3).I / E(3).R) / (E(4).R - E(3).R)
        tu = E(3).I / E(3).R - E(3).R * te
        For i = 1 To 20
            EL = E(4).R / 20 * i            '描画Ｘ座標
            Fg1(i).Y = Fg1(0).Y - EL          '描画Ｘ座標変換
            FY = te * EL ^ 2 + tu * EL     '描画Ｙ
            Fg1(i).X = Fg1(0).X + FY          '描画Ｙ座標変換
        Next
        G.DrawLines(Pens.Green, Fg1)                     '新直線軸描画
        R = hL / E(2).R

        ' Sideways offsets are divided by TextBox1's value, and then both parts are scaled by
        ' metres per pixel before the last fit.
        E(5).I = E(1).I / Val(TextBox1.Text) * R
        E(6).I = E(2).I / Val(TextBox1.Text) * R
        E(5).R = E(1).R * R
        E(6).R = E(2).R * R
        te = (E(6).I / E(6).R - E(5).I / E(5).R) / (E(6).R - E(5).R)
        tu = E(5).I / E(5).R - E(5).R * te
        T2.R = 1 / ((1 + tu ^ 2) ^ 0.5)      'cos
        T2.I = -tu / ((1 + tu ^ 2) ^ 0.5) 'sin =-係数b(θb=Atan(b))
        E(5) = iPro(E(5), T2)
        E(6) = iPro(E(6), T2)
        te = (E(6).I / E(6).R - E(5).I / E(5).R) / (E(6).R - E(5).R)
        tu = E(5).I / E(5).R - E(5).R * te
        If tu > 0 Then
            Label14.Text = "たわみ=" & te & "×h^2+" & Math.Abs(tu) & "×h ∴h:地上高(m)"
        Else
            Label14.Text = "たわみ=" & te & "×h^2-" & Math.Abs(tu) & "×h ∴h:地上高(m)"
        End If

        ' The quadratic is evaluated at hL − 0.25 and converted to mm.
        DL = Math.Abs(te * (hL - 0.25) ^ 2 + tu * (hL - 0.25)) * 1000
        Label15.Text = "たわみ量 = " & Format(DL, "##0 mm")

        ' Empties the clipboard, so the coordinates copied when the image was opened are gone
        ' after this measurement.
        My.Computer.Clipboard.Clear()
        If Stp = 3 Then
            N3(0) = (Fg1(0).Y - Fg1(20).Y) / hL '勾配
            N3(1) = Fg1(0).Y
        End If
        For i = 0 To Int(hL)
            G.DrawString(i & "m", TextBox2.Font, Brushes.Orange, PictureBox1.Width / 2 + 20, N3(1) - N3(0) * i - 10)
        Next
        G.Dispose()
        PictureBox1.Image = bmp_Img
        PictureBox1.Refresh()

        If RadioButton8.Checked Then
            c = 125.0#
            Fg(3) = -0.0774
            Fg(2) = 0.5285
            Fg(1) = -1.2675
            Fg(0) = 1.8285

        End If
        ' Same load-ratio scaling and S coefficients as in 外接円S3.
        R1 = 6.9785 * hL ^ 2 - 24.831 * hL
        Weight = DL / R1
        Weight = Fg(3) * Weight ^ 4 + Fg(2) * Weight ^ 3 + Fg(1) * Weight ^ 2 + Fg(0) * Weight  '2013.07.17
        Label13.Text = "荷重＝ " & Format(Weight, "#00%")
        TextBox1.Select()
    End Sub

    Private Sub 拡大O()
        Dim Skl As Single, X0 As Single, Y0 As Single
        Dim IdX As Single, IdY As Single, Ssx As Single, Ssy As Single, Sx As Single, Sy As Single
        Dim Xp As Single, Mg As Single
        Xp = Val(TextBox1.Text)

        If PictureBox2.Height / PictureBox1.Height > PictureBox2.Width / PictureBox1.Width Then
            Skl = PictureBox2.Height / PictureBox1.Height
            IdY = Dy * Skl - 50
            Ssy = Uy * Skl + 50
            Mg = (Ssy - IdY) / PictureBox1.Height
            IdX = PictureBox1.Width - PictureBox2.Width / Skl
            X0 = (Dx + Ux - IdX) / 2 * Skl
            Y0 = (Dy + Uy) / 2 * Skl
        Else

            Skl = PictureBox2.Width / PictureBox1.Width
            Ssx = PictureBox1.Height - PictureBox2.Height / Skl
            IdY = Dy * Skl - 50
            Ssy = Uy * Skl + 50
            Mg = (Ssy - IdY + Ssx) / PictureBox1.Height
            X0 = (Dx + Ux) / 2 * Skl ':Y0発生　
            Y0 = (Dy + Uy - Ssx) / 2 * Skl ':X0発生               移動座標(0,0)
        End If

        Sy = (PictureBox1.Height - 100) / Xp * Mg
        Sx = X0 + Sy
        Sy = X0 - Sy
        Dim Fg3(0 To 3) As Complex  '複素数
        Dim G As Graphics
        Dim bmp_Img As Bitmap


        If CheckBox1.Checked = False Then
            PictureBox2.Image = PictureBox2.BackgroundImage
        Else
            Dim cosab As Complex
            cosab.R = (Uy - Dy) / ((Ux - Dx) ^ 2 + (Uy - Dy) ^ 2) ^ 0.5
            cosab.I = (Ux - Dx) / ((Ux - Dx) ^ 2 + (Uy - Dy) ^ 2) ^ 0.5

            Fg3(3).R = X0 : Fg3(3).I = Y0                    '座標系中心点
            Fg3(0).R = -X0 : Fg3(0).I = -Y0                            '座標系左上原点
            Fg3(0) = iPro(Fg3(0), cosab)
            Fg3(0) = iSum(Fg3(0), Fg3(3))

            Fg3(1).R = PictureBox2.Width - X0 : Fg3(1).I = -Y0
            Fg3(1) = iPro(Fg3(1), cosab)
            Fg3(1) = iSum(Fg3(1), Fg3(3))

            Fg3(2).R = -X0 : Fg3(2).I = PictureBox2.Height - Y0
            Fg3(2) = iPro(Fg3(2), cosab)
            Fg3(2) = iSum(Fg3(2), Fg3(3))

            bmp_Img = New Bitmap(PictureBox2.Width, PictureBox2.Height)
            G = Graphics.FromImage(bmp_Img)
            Dim bmp1 As New Bitmap(PictureBox2.BackgroundImage)
            Dim destinationPoints As Point() = {New Point(Fg3(0).R, Fg3(0).I), New Point(Fg3(1).R, Fg3(1).I), New Point(Fg3(2).R, Fg3(2).I)}
            If CheckBox3.Checked Then    '高品位モード
                G.InterpolationMode = InterpolationMode.HighQualityBicubic
            End If
            G.DrawImage(bmp1, destinationPoints)
            G.Dispose()
            bmp1.Dispose()
            PictureBox2.Image = bmp_Img
        End If

        bmp_Img = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        G = Graphics.FromImage(bmp_Img)
        Dim bmp2 As New Bitmap(PictureBox2.Image)
        Dim srcRect As New Rectangle(Sy, IdY, Sx - Sy, Ssy - IdY)
        Dim destRect As New Rectangle(0, 0, PictureBox1.Width, PictureBox1.Height)
        If CheckBox3.Checked Then    '高品位モード
            G.InterpolationMode = InterpolationMode.HighQualityBicubic
        End If
        G.DrawImage(bmp2, destRect, srcRect, GraphicsUnit.Pixel)
        G.Dispose()
        bmp2.Dispose()
        PictureBox1.Image = bmp_Img
        If Stp < 4 Then Stp = Stp + 1 : StpCol(Stp)
    End Sub

    ''' <summary>
    ''' At step 2 the zoom is rebuilt with the new turn setting. Setting Stp back to 1 lets 拡大 raise
    ''' it to 2 again, using the stored line.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If Stp = 2 Then
            Stp = 1               '先のステップに戻す
            拡大()
        End If
    End Sub

    ''' <summary>
    ''' A stretch value of at least 1 rebuilds the zoom the same way. Text that Val reads as less
    ''' than 1 is ignored.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        If Stp = 2 And Val(TextBox1.Text) >= 1 Then
            Stp = 1
            拡大()                    '画像拡大処理へ
        End If
    End Sub

    ''' <summary>
    ''' Shows an information box at every start, then ends the program at once when the current time
    ''' is past limitdate.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim limitdate As Date = CDate("2025/01/31")
        MsgBox("このソフトは、電柱を撮影した画像から『たわみ量』を測定し、推定荷重を求めるソフトです。" & vbCrLf &
               "荷重は北海道電力仕様の電柱で行った曲げ試験結果をもとに推定しています。" & vbCrLf &
               "このソフトはサンプル版です。使用契約を結ぶと各社の電柱に合わせた荷重計算ソフトを開発します。" & vbCrLf &
               "このソフトは特許7227419を取得済みです。。" & vbCrLf & vbCrLf &
               "詳しくはこちら(info@pole-sample.example)にメールください。")
        If Now > limitdate Then
            MsgBox("このソフトのお試し期間を過ぎているため終了します。")
            End
        End If
    End Sub

    ''' <summary>
    ''' Above 1000 px wide, Panel1 follows the form with fixed margins and GroupBox2 sits 133 px
    ''' above the bottom edge. Narrower forms get fixed sizes.
    ''' </summary>
    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.Width > 1000 Then
            Panel1.Width = Me.Width - 46
            Panel1.Height = Me.Height - 170
            GroupBox2.Top = Me.Height - 743 + 610
        Else
            Panel1.Width = 1000
            Panel1.Height = 600
            GroupBox2.Top = 630
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        PictureBox2.Visible = CheckBox2.Checked
    End Sub

    ''' <summary>
    ''' Past step 3, any edit to TextBox2 runs 外接円 again on the current points.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        If Stp > 3 Then
            外接円()  '測定処理へ
        End If
    End Sub

    ''' <summary>
    ''' Switches the interpolation quality and rebuilds the zoom at step 2, like CheckBox1.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If Stp = 2 Then
            Stp = 1               '先のステップに戻す
            拡大()
        End If

    End Sub

    ''' <summary>
    ''' Builds the zoomed view from the line (Dx, Dy)–(Ux, Uy). The line's midpoint goes to the
    ''' centre of the view, the photo is optionally turned by the line's direction, scaled so the
    ''' line fills 95% of the view height and stretched by TextBox1's value, then drawn to Panel1.
    ''' Stp advances afterwards, so callers that want to stay at step 2 set it to 1 first.
    ''' </summary>
    Private Sub 拡大()
        Dim Skl As Single, X0 As Single, Y0 As Single
        Dim IdX As Single, IdY As Single, Ssx As Single, Ssy As Single
        Dim Xp As Single, Mg As Single, m As Single
        Xp = Val(TextBox1.Text)
        ' PictureBox2 is AutoSize, but Mono does not size it while it is hidden.
        PictureBox2.Size = PictureBox2.Image.Size

        ' Skl is image pixels per screen pixel under Zoom layout, taken from whichever axis limits
        ' the fit. PictureBox2's size is the image size.
        If PictureBox2.Height / PictureBox1.Height > PictureBox2.Width / PictureBox1.Width Then
            ' In the height-limited case, IdX is the total side margin in screen pixels.
            ' Subtracting it before halving removes half of it from the midpoint, so X0 and Y0 end
            ' up as the line's midpoint in image pixels.
            Skl = PictureBox2.Height / PictureBox1.Height
            IdY = Dy * Skl - 50
            Ssy = Uy * Skl + 50
            Mg = (Ssy - IdY) / PictureBox1.Height
            IdX = PictureBox1.Width - PictureBox2.Width / Skl
            X0 = (Dx + Ux - IdX) / 2 * Skl
            Y0 = (Dy + Uy) / 2 * Skl
        Else

            ' In the width-limited case, Ssx is the total top and bottom margin, handled the same
            ' way for Y0.
            Skl = PictureBox2.Width / PictureBox1.Width
            Ssx = PictureBox1.Height - PictureBox2.Height / Skl
            IdY = Dy * Skl - 50
            Ssy = Uy * Skl + 50
            Mg = (Ssy - IdY + Ssx) / PictureBox1.Height
            X0 = (Dx + Ux) / 2 * Skl ':Y0発生　
            Y0 = (Dy + Uy - Ssx) / 2 * Skl ':X0発生               移動座標(0,0)
        End If
        '画像縮小幅
        m = (((Dy - Uy) ^ 2 + (Dx - Ux) ^ 2) ^ 0.5 * Skl) / 0.95 / PictureBox1.Height

        Dim Fg3(0 To 3) As Complex  '複素数

        '座標系は、驚いたことにコンピュータの表示系
        'と一緒で横方向をX、縦方向をY、左上が０(0,0)
        '右下正になります。

        Dim ss As Complex
        ' Fg3(0), (1) and (2) are the image's upper-left, upper-right and lower-left corners
        ' relative to the midpoint, so turning and scaling act about that point before Fg3(3)
        ' moves it to the centre of the view.
        Fg3(3).R = PictureBox1.Width / 2 : Fg3(3).I = PictureBox1.Height / 2  '座標系中心点移動先
        Fg3(0).R = -X0 : Fg3(0).I = -Y0                            '座標系左上移動座標
        Fg3(1).R = PictureBox2.Width - X0 : Fg3(1).I = -Y0
        Fg3(2).R = -X0 : Fg3(2).I = PictureBox2.Height - Y0
        If CheckBox1.Checked Then   '角度
            Dim cosab As Complex
            ' cosab is the line's direction as (dy, dx) over its length. A vertical line gives (1,
            ' 0), and a line pointing down and to the right at 45° gives about (0.707, 0.707).
            cosab.R = (Uy - Dy) / ((Ux - Dx) ^ 2 + (Uy - Dy) ^ 2) ^ 0.5
            cosab.I = (Ux - Dx) / ((Ux - Dx) ^ 2 + (Uy - Dy) ^ 2) ^ 0.5
            Fg3(0) = iPro(Fg3(0), cosab)                          '角度
            Fg3(1) = iPro(Fg3(1), cosab)                          '角度
            Fg3(2) = iPro(Fg3(2), cosab)                          '角度
        End If

        ss.I = 1 / m : ss.R = 1 / m * Xp
        Fg3(0) = iPrx(Fg3(0), ss)                          '率
        Fg3(1) = iPrx(Fg3(1), ss)                          '率
        Fg3(2) = iPrx(Fg3(2), ss)                          '率

        '座標を主点へ再度移動
        Fg3(0) = iSum(Fg3(0), Fg3(3))
        Fg3(1) = iSum(Fg3(1), Fg3(3))
        Fg3(2) = iSum(Fg3(2), Fg3(3))

        Dim G As Graphics
        Dim bmp_Img As Bitmap
        bmp_Img = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        G = Graphics.FromImage(bmp_Img)
        Dim bmp11 As New Bitmap(PictureBox2.BackgroundImage)

        ' DrawImage with three points maps the image's upper-left, upper-right and lower-left
        ' corners onto them, so one call can move, turn and stretch the image.
        Dim destinationPoints() As Point = {New Point(Fg3(0).R, Fg3(0).I), New Point(Fg3(1).R, Fg3(1).I), New Point(Fg3(2).R, Fg3(2).I)}
        If CheckBox3.Checked Then    '高品位モード
            G.InterpolationMode = InterpolationMode.HighQualityBicubic
        End If
        G.DrawImage(bmp11, destinationPoints)
        G.Dispose()
        bmp11.Dispose()
        ' The result replaces Panel1's background, while PictureBox2.BackgroundImage keeps the
        ' unmagnified source for the next rebuild.
        Panel1.BackgroundImage = bmp_Img
        If Stp < 4 Then Stp = Stp + 1 : StpCol(Stp)
    End Sub

    ''' <summary>
    ''' Reads a position from the JPEG's Exif block at fixed byte positions. It finds the Exif
    ''' marker, reads the TIFF byte order, follows IFD0 to the GPS pointer tag, then reads GPS tags
    ''' 2 and 4, each holding three rationals, as degrees plus minutes and seconds. File offsets are
    ''' relative to the TIFF header at byte 13 + i. Any runtime error jumps to Firstxr, which closes
    ''' the file and returns whatever has been computed so far.
    ''' </summary>
    Public Function JPG_GPS(FName As String) As PotoGPS
        ' A name without the folder separator returns x = 0 without opening anything.
        If InStr(FName, IO.Path.DirectorySeparatorChar) = 0 Then
            JPG_GPS.x = 0 '"エラーpjg作動"
        Else
            ' The 26 spaces in Jdat and the two in ByteOrder set how many characters each FileGet
            ' reads.
            Dim Jdat As String = "                          ",
                ByteOrder As String = "  ",
                IFD0 As Integer,
                EntryCount As Short,
                i As Integer,
                Tgc As Jtag,
                GPS As Integer,
                Longitude As Integer,
                Latitude As Integer,
                緯度(1) As Double,
                経度(1) As Double,
                W(5) As Integer, j As Integer

            JPG_GPS.x = 0
            On Error GoTo Firstxr

            FileOpen(1, FName, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
            ' Reading starts at byte 7, where the Exif marker lies when the APP1 segment comes
            ' right after the start-of-image marker. i is how far past that point it was found,
            ' which is 0 in the usual case.
            FileGet(1, Jdat, 7)
            i = InStr(Jdat, "Exif") - 1
            If i = -1 Then
                JPG_GPS.x = 0 '"ジャック指定なし"
                FileClose(1)
                Exit Function
            End If
            If i > 0 Then
                ' The character count before the marker is turned into a byte count under
                ' Shift_JIS, so i becomes a byte offset.
                i = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(Mid(Jdat, 1, i))
            End If

            FileGet(1, ByteOrder, 13 + i)       '向きチェック
            ' 'II' means little-endian, and values are used as read. 'MM' means big-endian, and
            ' every value is byte-swapped with CBLB_Int or CBLB_Long.
            If ByteOrder = "II" Then
                'オフセット住所
                FileGet(1, IFD0, 17 + i)
                ' 17 + IFD0 - 4 equals 13 + IFD0. That is the two-byte entry count of IFD0, whose
                ' offset IFD0 is relative to the TIFF header. The entries follow at 15 + IFD0 in
                ' 12-byte steps.
                FileGet(1, EntryCount, 17 + IFD0 - 4 + i)
                ' An entry count of 0 skips the loop and leaves GPS at 0, so no position is
                ' returned.
                For j = 0 To EntryCount - 1
                    '①Jpgを調べて呼出し位置Offset              '恒数　2    
                    FileGet(1, Tgc, 17 + IFD0 - 2 + j * 12 + i)
                    ' Sdd16 reads the tag as unsigned. 34853 is the Exif GPS IFD pointer, and its
                    ' value field Dt1 is the offset of the GPS IFD.
                    If Sdd16(Tgc.Tg0) = 34853 Then GPS = Tgc.Dt1
                Next
                '③Jpgを調べて位置Offset              '恒数　2    
                If GPS > 0 Then
                    Latitude = 0 : Longitude = 0 '測地系NS,EO
                    ' The GPS entries are read at 15 + GPS + 12j for a fixed 27 slots rather than
                    ' the stored count. Tag 2 gives the latitude offset and tag 4 the longitude
                    ' offset, and the loop stops when tag 4 comes after tag 2 has been found.
                    For j = 0 To 26
                        FileGet(1, Tgc, 15 + GPS + j * 12 + i)
                        If Sdd16(Tgc.Tg0) = 2 And Latitude = 0 Then
                            Latitude = Tgc.Dt1 '北・緯度（Latitude)
                        ElseIf Sdd16(Tgc.Tg0) = 4 Then
                            Longitude = Tgc.Dt1
                            If Latitude > 0 Then Exit For
                        End If
                    Next
                End If
                If Latitude > 0 Then
                    ' W receives six Integers, three numerator/denominator pairs: 43/1, 3/1 and
                    ' 3000/100 give 43 + 3/60 + 30/3600 ≈ 43.0583. False for ArrayIsDynamic makes
                    ' FileGet read them without a length header.
                    FileGet(1, W, 13 + Latitude + i, , False)
                    緯度(0) = W(0) / W(1) + W(2) / W(3) / 60 + W(4) / W(5) / 3600
                    FileGet(1, W, 13 + Longitude + i, , False)
                    経度(0) = W(0) / W(1) + W(2) / W(3) / 60 + W(4) / W(5) / 3600
                Else
                    FileClose(1)
                    JPG_GPS.x = 0
                    Exit Function
                End If
            ElseIf ByteOrder = "MM" Then
                'オフセット住所
                FileGet(1, IFD0, 17 + i)
                IFD0 = CBLB_Long(IFD0)
                FileGet(1, EntryCount, 17 + IFD0 - 4 + i)
                EntryCount = CBLB_Int(EntryCount)
                For j = 0 To EntryCount - 1
                    '①Jpgを調べて呼出し位置Offset              '恒数　2    
                    FileGet(1, Tgc, 17 + IFD0 - 2 + j * 12 + i)
                    ' Each field is swapped before use, so the tag, type, count and value read the
                    ' same as in the II branch.
                    Tgc.Tg0 = CBLB_Int(Tgc.Tg0) : Tgc.Dt0 = CBLB_Long(Tgc.Dt0) : Tgc.Tg1 = CBLB_Int(Tgc.Tg1) : Tgc.Dt1 = CBLB_Long(Tgc.Dt1)
                    If Sdd16(Tgc.Tg0) = 34853 Then GPS = Tgc.Dt1
                    '③Jpgを調べて位置Offset              '恒数　2    
                Next
                If GPS > 0 Then
                    For j = 0 To 26
                        FileGet(1, Tgc, 15 + GPS + j * 12 + i)
                        Tgc.Tg0 = CBLB_Int(Tgc.Tg0) : Tgc.Dt0 = CBLB_Long(Tgc.Dt0) : Tgc.Tg1 = CBLB_Int(Tgc.Tg1) : Tgc.Dt1 = CBLB_Long(Tgc.Dt1)
                        ' Unlike the II branch, this branch keeps the first tag 4 it finds and
                        ' always reads all 27 slots.
                        If Sdd16(Tgc.Tg0) = 2 And Latitude = 0 Then
                            Latitude = Tgc.Dt1 '北・緯度（Latitude)
                        ElseIf Sdd16(Tgc.Tg0) = 4 And Longitude = 0 Then
                            Longitude = Tgc.Dt1    '東・経度（Longitude)
                        End If
                    Next
                End If
                If Latitude > 0 Then
                    FileGet(1, W, 13 + Latitude + i, , False)
                    For j = 0 To 5
                        W(j) = CBLB_Long(W(j))
                    Next
                    緯度(0) = W(0) / W(1) + W(2) / W(3) / 60 + W(4) / W(5) / 3600
                    FileGet(1, W, 13 + Longitude + i, , False)
                    For j = 0 To 5
                        W(j) = CBLB_Long(W(j))
                    Next
                    経度(0) = W(0) / W(1) + W(2) / W(3) / 60 + W(4) / W(5) / 3600
                Else
                    FileClose(1)
                    JPG_GPS.x = 0
                    Exit Function

                End If
            End If
' Reached both by falling through on success and from the error handler. 緯度 and 経度 stay 0 if the
' error came before they were set. No hemisphere tag is read, so neither value carries a sign.
Firstxr:
            FileClose(1)

            'GPSデータからＧｏｏｇｌｅ緯度・経度の表現に変更
            JPG_GPS.x = 経度(0)
            JPG_GPS.y = 緯度(0)
        End If
    End Function

    ''' <summary>
    ''' Swaps the two bytes through a four-digit hex string: &amp;H1234 becomes &amp;H3412, and
    ''' &amp;H12 is padded to 0012 and becomes &amp;H1200.
    ''' </summary>
    Function CBLB_Int(ByVal Dt As Int16) As Int16
        Dim K As String
        K = Strings.Right("000" & Hex(Dt), 4)
        CBLB_Int = Val("&H" & Strings.Right(K, 2) & Strings.Left(K, 2))
    End Function

    ''' <summary>
    ''' Swaps four bytes the same way: &amp;H12345678 becomes &amp;H78563412.
    ''' </summary>
    Function CBLB_Long(ByVal Dt As Int32) As Int32
        Dim K As String
        K = Strings.Right("0000000" & Hex(Dt), 8)
        CBLB_Long = Val("&H" & Mid(K, 7, 2) & Mid(K, 5, 2) & Mid(K, 3, 2) & Mid(K, 1, 2))
    End Function

    ''' <summary>
    ''' Reads a Short as unsigned: −30683 becomes 65536 − 30683 = 34853, and non-negative values
    ''' pass through unchanged.
    ''' </summary>
    Function Sdd16(ByVal Dt As Int16) As Int32
        If Dt < 0 Then
            Sdd16 = 2 ^ 16 + Dt
        Else
            Sdd16 = Dt
        End If
    End Function

    ''' <summary>
    ''' Shifts X by small linear terms of both inputs plus a constant. With X 143.724 and Y 41.723
    ''' it returns about 143.7202. Both parameters are ByRef but are not changed.
    ''' </summary>
    Function 世界座標変換X(ByRef Y As Double, ByRef X As Double) As Double
        Return X - 0.000046038 * Y - 0.000083043 * X + 0.010040
    End Function
    ''' <summary>
    ''' Same form for Y: the same inputs give about 41.7256.
    ''' </summary>
    Function 世界座標変換Y(ByRef Y As Double, ByRef X As Double) As Double
        Return Y - 0.00010695 * Y + 0.000017464 * X + 0.0046017
    End Function

    ''' <summary>
    ''' Reads single digits at fixed positions of the spaced name built in Button1_Click. Position 3
    ''' gives the whole part: 9 gives 139, and any other digit d gives 140 + d. Digits 5, 7 and 9,
    ''' weighted 10000, 1000 and 100, plus the two digits at 12–13, are divided by 80000 and added.
    ''' For ' 234567890123' that is 143 + 57923 / 80000 ≈ 143.724, returned as a Single.
    ''' </summary>
    Public Function Fnx(ByRef G As String) As Single
        Dim m As Double
        If Val(Mid(G, 3, 1)) = 9 Then
            m = 130
        Else
            m = 140
        End If
        m = m + Val(Mid(G, 3, 1))
        m = m + (Val(Mid(G, 5, 1)) * 10000 + Val(Mid(G, 7, 1)) * 1000 + Val(Mid(G, 9, 1)) * 100 + Val(Mid(G, 12, 2))) / 80000
        Return m
    End Function
    ''' <summary>
    ''' Takes the digit at position 2 times 2/3, adds digits 4, 6 and 8 weighted 10000, 1000 and 100
    ''' plus the two digits at 10–11, all over 120000, and then adds 40. The same name gives 40 +
    ''' 4/3 + 46801 / 120000 ≈ 41.723.
    ''' </summary>
    Public Function Fny(ByRef G As String) As Single
        Dim m As Double
        m = Val(Mid(G, 2, 1)) * 2 / 3 + (Val(Mid(G, 4, 1)) * 10000 + Val(Mid(G, 6, 1)) * 1000 + Val(Mid(G, 8, 1)) * 100 + Val(Mid(G, 10, 2))) / 120000
        Return m + 40
    End Function

    ''' <summary>
    ''' Splits Button5.Tag at the space and opens a Google Maps link with the second value first,
    ''' each written to five decimals.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim X As Double, Y As Double
        Dim xy() As String = Split(Button5.Tag, " ")
        X = Val(xy(0))
        Y = Val(xy(1))
        UrlOpen("https://maps.google.com/maps?q=&layer=c&cbll=" & Format(Y, "#00.00000") & "," & Format(X, "#00.00000"))
        TextBox1.Select()
    End Sub
    ''' <summary>
    ''' Hands the link to the Windows Script Host shell through late binding. Window style 3 opens
    ''' it activated and maximised.
    ''' </summary>
    Sub UrlOpen(URL As String)
        Dim WshShell  '変数宣言
        WshShell = CreateObject("Wscript.Shell") 'オブジェクトのインスタンスを作成
        WshShell.Run(URL, 3)
        WshShell = Nothing                         '後処理
    End Sub

    Private Sub NumericUpDown2_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown2.ValueChanged
        ' Puts focus back on TextBox1, whose KeyDown handler is where Escape steps back. Most
        ' handlers end with this call for the same reason.
        TextBox1.Select()
    End Sub
    Private Sub Check3_CheckedChanged(sender As Object, e As EventArgs) Handles Check3.CheckedChanged
        TextBox1.Select()
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub PictureBox1_MouseWheel(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseWheel

    End Sub

    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        If Stp > 3 Then
            外接円()  '測定処理へ
        End If
    End Sub

    ''' <summary>
    ''' Draws a 30-pixel blue cross at XLine straight onto the screen. Nothing is kept, so the next
    ''' Refresh erases it and callers redraw it after refreshing.
    ''' </summary>
    Sub XLine_Vew()   ' 座標点表示
        If XLine.Visible = False Then Exit Sub
        Dim Vp As Pen
        Dim G As Graphics
        G = PictureBox1.CreateGraphics
        Vp = New Pen(Color.Blue, 2)               '色、幅を指定
        G.DrawLine(Vp, XLine.X - 15, XLine.Y - 0, XLine.X + 15, XLine.Y - 0)
        G.DrawLine(Vp, XLine.X, XLine.Y - 15, XLine.X, XLine.Y + 15)
        G.Dispose()
        Vp.Dispose()
    End Sub

    Private Sub PictureBox1_Move(sender As Object, e As EventArgs) Handles PictureBox1.Move

    End Sub

    ''' <summary>
    ''' Clamps the value to 9–16. Setting Value runs this handler again, which then finds it in
    ''' range. Past step 3 the measurement is run again with the new length.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        If NumericUpDown1.Value > 16 Then NumericUpDown1.Value = 16
        If NumericUpDown1.Value < 9 Then NumericUpDown1.Value = 9
        If Stp > 3 Then
            外接円()  '測定処理へ
        End If
    End Sub

    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged
        If Stp > 3 Then
            外接円()  '測定処理へ
        End If
    End Sub

    Private Sub RadioButton5_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton5.CheckedChanged
        If Stp > 3 Then
            外接円()  '測定処理へ
        End If
    End Sub

    Private Sub RadioButton6_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton6.CheckedChanged
        If Stp > 3 Then
            外接円()  '測定処理へ
        End If
    End Sub
    Private Sub RadioButton7_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton7.CheckedChanged
        If Stp > 3 Then
            外接円()  '測定処理へ
        End If
    End Sub

    ''' <summary>
    ''' Before step 4, any change of this button writes 3 into TextBox1, and at step 2
    ''' TextBox1_TextChanged then rebuilds the zoom with that stretch.
    ''' </summary>
    Private Sub RadioButton8_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton8.CheckedChanged
        If Stp > 3 Then
            外接円()  '測定処理へ
        Else
            TextBox1.Text = 3
        End If
    End Sub

    ''' <summary>
    ''' Escape steps back exactly as Button4 does.
    ''' </summary>
    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyData = Keys.Escape Then
            If Stp = 2 Then
                Stp = Stp - 1 : StpCol(Stp)
                Dx = 0
                PictureBox1.Image = Nothing
                Panel1.BackgroundImage = PictureBox2.Image
            ElseIf Stp = 3 Then
                Stp = Stp - 1 : StpCol(Stp)
            ElseIf Stp = 4 Then
                Stp = 2 : StpCol(Stp)
                PictureBox1.Image = Nothing
                PictureBox1.Refresh()
            ElseIf Stp = 5 Then
                Stp = 4
                N = -1
                StpCol(Stp)
            ElseIf Stp = 1 Then
                Dx = 0
            End If
            PictureBox1.Refresh()
        End If
    End Sub
End Class
