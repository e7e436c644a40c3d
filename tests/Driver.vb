Imports System.IO
Imports System.Reflection
Imports 電柱たわみ量計測

' One form at a time: the forms share the X display and the clipboard.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives Form1 through its own controls without showing it, so Form1_Load (the trial check) is
''' never raised.
''' </summary>
Module Driver
    Public ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "part-tests")).FullName

    ''' <summary>
    ''' Form1 in a plain window whose size gives a 1000 x 600 PictureBox1, as at design time.
    ''' </summary>
    Function NewForm() As Form1
        Return New Form1 With {.WindowState = FormWindowState.Normal, .Size = New Size(1046, 770)}
    End Function

    Function Member(f As Form1, name As String) As Object
        Return GetType(Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    Sub Raise(c As Control, method As String, e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ''' <summary>
    ''' A left click that takes the point (x, y) of PictureBox1. カーソル左上移動 is checked by
    ''' default, so the pointer stands 50 px right of and below the point.
    ''' </summary>
    Sub Click(f As Form1, x As Integer, y As Integer)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, x + 50, y + 50, 0)
        Raise(f.PictureBox1, "OnMouseDown", e)
        Raise(f.PictureBox1, "OnMouseUp", e)
    End Sub

    ''' <summary>
    ''' A button's click. PerformClick does nothing on a form that is not shown.
    ''' </summary>
    Sub Press(b As Button)
        Raise(b, "OnClick", EventArgs.Empty)
    End Sub

    Sub PressEscape(f As Form1)
        Raise(f.TextBox1, "OnKeyDown", New KeyEventArgs(Keys.Escape))
    End Sub

    ''' <summary>
    ''' Presses 画像読込 and answers its file dialog as a user does: the full path in "File name:",
    ''' then the dialog's accept button (Enter).
    ''' </summary>
    Sub LoadPhoto(f As Form1, file As String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick,
            Sub()
                Dim d = Application.OpenForms.OfType(Of Form)().FirstOrDefault(Function(o) o.Text = "画像ファイル読み込み")
                If d Is Nothing Then Exit Sub
                t.Stop()
                d.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                DirectCast(d.AcceptButton, Button).PerformClick()
            End Sub
        t.Start()
        Press(f.Button1)
        t.Dispose()
    End Sub

    ''' <summary>
    ''' A 300 x 600 JPEG: white, a red mark in the top-left corner, and a 7 px black pole from
    ''' (150 - lean, 100) to (150 + lean, 500). Zoomed into the 1000 x 600 PictureBox1 it keeps its
    ''' scale and moves 350 px right, so the pole's top is at (500 - lean, 100) there.
    ''' </summary>
    Function Photo(name As String, Optional lean As Integer = 0) As String
        Dim file = Path.Combine(Folder, name)
        Using b As New Bitmap(300, 600), g = Graphics.FromImage(b), p As New Pen(Color.Black, 7)
            g.Clear(Color.White)
            g.FillRectangle(Brushes.Red, 0, 0, 30, 30)
            g.DrawLine(p, 150 - lean, 100, 150 + lean, 500)
            b.Save(file, Imaging.ImageFormat.Jpeg)
        End Using
        Return file
    End Function

    ''' <summary>
    ''' Loads a plain photo and marks the pole's top (500, 100) and base (500, 500): step 2.
    ''' </summary>
    Function Stretched() As Form1
        Dim f = NewForm()
        LoadPhoto(f, Photo("pole.jpg"))
        Click(f, 500, 100)
        Click(f, 500, 500)
        Return f
    End Function

    ''' <summary>
    ''' Points (500, 100), (530, 300) and (500, 500): a circle of radius (30² + 200²) / 60 = 681.7
    ''' centred at (-151.7, 300). θ/2 = asin(200 / 681.7) = 0.2978, so with the 13 m pole (10.83 m
    ''' above ground) the deflection is 10.83 × sin 0.2978 × 1000 / 10 = 318 mm. L = 2 × 202.24 =
    ''' 404.5 px, so Defl = 10.83 / 404.5 × 681.7 × 10 = 182.6.
    ''' </summary>
    Function Measured() As Form1
        Dim f = Stretched()
        Click(f, 500, 100)
        Click(f, 530, 300)
        Click(f, 500, 500)
        Return f
    End Function

    Function Pixel(img As Image, x As Integer, y As Integer) As Color
        Return DirectCast(img, Bitmap).GetPixel(x, y)
    End Function

    Function IsDark(c As Color) As Boolean
        Return c.R < 100 AndAlso c.G < 100 AndAlso c.B < 100
    End Function

    Function IsWhite(c As Color) As Boolean
        Return c.R > 200 AndAlso c.G > 200 AndAlso c.B > 200
    End Function

    Function Near(img As Image, x As Integer, y As Integer, test As Func(Of Color, Boolean)) As Boolean
        For dx = -2 To 2
            For dy = -2 To 2
                If test(Pixel(img, x + dx, y + dy)) Then Return True
            Next
        Next
        Return False
    End Function
End Module
