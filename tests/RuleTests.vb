Imports 電柱たわみ量計測

''' <summary>
''' The rules that the measurements rest on.
''' </summary>
Public Class RuleTests
    <Fact>
    Public Sub PoleTypeTableGivesTheLoad()
        ' Defl = 182.6 for every type (Measured); w = c / Defl goes into each type's quartic
        ' Fg(0)w + Fg(1)w² + Fg(2)w³ + Fg(3)w⁴. O and D have no 耐塩 row.
        Dim f = Measured()
        Dim cases = {(f.RadioButton3, False, "97%"), (f.RadioButton3, True, "97%"),
                     (f.RadioButton4, False, "168%"), (f.RadioButton4, True, "151%"),
                     (f.RadioButton5, False, "117%"), (f.RadioButton5, True, "153%"),
                     (f.RadioButton6, False, "102%"), (f.RadioButton6, True, "125%"),
                     (f.RadioButton7, False, "92%"), (f.RadioButton7, True, "92%")}
        For Each c In cases
            f.耐塩Check.Checked = c.Item2
            c.Item1.Checked = True
            ' 耐塩 has no handler of its own; TextBox2 recomputes like the type buttons.
            f.TextBox2.Text = c.Item1.Name & c.Item2
            Assert.Equal("荷重＝ " & c.Item3, f.Label13.Text)
        Next
    End Sub

    <Fact>
    Public Sub PoleLengthIsHeldTo9To16()
        Dim f = Measured()
        f.NumericUpDown1.Value = 20
        Assert.Equal(16D, f.NumericUpDown1.Value)
        f.NumericUpDown1.Value = 5
        Assert.Equal(9D, f.NumericUpDown1.Value)
        ' 9 m stands 9 × 5/6 = 7.5 m: 7.5 × sin(404.5 / 681.7 / 2) × 100 = 219 mm.
        Assert.Equal("たわみ量 = 219 mm", f.Label15.Text)
    End Sub

    <Fact>
    Public Sub StepsMoveOnlyAsTheHandlersSay()
        ' Clicks before a photo is loaded mark nothing.
        Dim f = NewForm()
        Click(f, 500, 100)
        Click(f, 500, 500)
        Assert.Equal(0S, Member(f, "Stp"))
        Assert.Equal(0S, Member(f, "Dx"))
        ' A stretch below 1 is ignored: the view stays as it is.
        f = Stretched()
        Dim v = f.Panel1.BackgroundImage
        f.TextBox1.Text = "0.5"
        Assert.Same(v, f.Panel1.BackgroundImage)
        Assert.Equal(2S, Member(f, "Stp"))
    End Sub

    <Fact>
    Public Sub Foln3FitsACubicThroughTheOrigin()
        ' y = 2x³ - x² + 3x at x = 1, 2, 3 gives 4, 18 and 54.
        Dim op(3) As Double
        Foln3({0, 1, 2, 3}, {0, 4, 18, 54}, op)
        Assert.Equal(2, op(3), 9)
        Assert.Equal(-1, op(2), 9)
        Assert.Equal(3, op(1), 9)
    End Sub

    <Fact>
    Public Sub ComplexHelpers()
        Dim a As New Complex With {.R = 1, .I = 2}
        Dim b As New Complex With {.R = 3, .I = 4}
        ' (1 + 2i)(3 + 4i) = -5 + 10i; element by element 3 and 8; the sum 4 + 6i.
        Assert.Equal((-5.0, 10.0), (iPro(a, b).R, iPro(a, b).I))
        Assert.Equal((3.0, 8.0), (iPrx(a, b).R, iPrx(a, b).I))
        Assert.Equal((4.0, 6.0), (iSum(a, b).R, iSum(a, b).I))
    End Sub
End Class
