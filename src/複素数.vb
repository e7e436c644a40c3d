''' <summary>
''' Provides complex-number arithmetic in two forms: Single functions that take real and imaginary
''' parts as separate arguments and return one part each, and functions over the Double-field
''' Complex structure. iDiv reuses iPQ, which multiplies by the divisor's conjugate, then divides by
''' the divisor's squared magnitude. RiPro and RiDiv wrap iPro and iDiv to overwrite a pair of
''' Single variables in place. The angle functions turn a part pair into a quadrant-aware argument,
''' and Ragi turns an angle back into a unit vector. Foln3 fits a cubic with no constant term
''' through three points.
''' </summary>
Module 複素数
    Public Structure Complex
        Public R As Double
        Public I As Double
    End Structure

    '*******************************************************************************
    '    虚数　積算
    '*******************************************************************************
    '      (a + ib) × (c + id) の 実数 部
    Public Function ImPRO(ByVal A As Single, ByVal B As Single, ByVal C As Single, _
                      ByVal D As Single) _
                      As Single
        Return A * C - B * D
    End Function
    '      (a + ib) × (c + id) の 虚数 部
    Public Function ImPROj(ByVal A As Single, ByVal B As Single, ByVal C As Single, _
                      ByVal D As Single) _
                      As Single
        Return A * D + B * C
    End Function

    '*******************************************************************************
    '    虚数　除算
    '*******************************************************************************
    '      (a + ib) ÷ (c + id) の 実数 部 
    Public Function ImDIV(ByVal A As Single, ByVal B As Single, ByVal C As Single, _
                      ByVal D As Single) _
                      As Single
        ' The numerator is the first number times the divisor's conjugate, divided by the
        ' divisor's squared magnitude. For (1+2i)÷(3+4i) this gives (3+8)/25 = 0.44, and ImDIVj
        ' gives (6-4)/25 = 0.08. A zero divisor gives infinity or NaN rather than an exception,
        ' because ^ makes this a Double division.
        Return (A * C + B * D) / (C ^ 2 + D ^ 2)
    End Function
    '      (a + ib) ÷ (c + id) の 虚数 部 
    Public Function ImDIVj(ByVal A As Single, ByVal B As Single, ByVal C As Single, _
                      ByVal D As Single) _
                      As Single
        Return (B * C - A * D) / (C ^ 2 + D ^ 2)
    End Function

    '*******************************************************************************
    '    象限を考慮した虚数の偏角
    '*******************************************************************************
    Public Function ImARG(ByVal A As Single, ByVal B As Single) As Single
        ' In VB a True comparison is -1, so for A<0 this adds π when B≥0 and subtracts π when B<0.
        ' For A=-1, B=1: atan(-1) = -π/4, plus π gives 3π/4. Adding 1E-20 keeps A=0 from dividing
        ' by zero, which gives about ±π/2.
        Return Math.Atan(B / (A + 1.0E-20)) - _
                                                (A < 0) * Math.PI * ((B < 0) * 2 + 1)
    End Function

    '*******************************************************************************
    '    複素数　基本計算
    '*******************************************************************************
    ' 複素数の和
    Public Function iSum(ByVal A As Complex, ByVal B As Complex) As Complex
        Dim _c As Complex
        _c.R = A.R + B.R
        _c.I = A.I + B.I
        Return _c
    End Function

    ' 複素数の引き算
    Public Function iSuB(ByVal A As Complex, ByVal B As Complex) As Complex
        Dim _c As Complex
        _c.R = A.R - B.R
        _c.I = A.I - B.I
        Return _c
    End Function

    ' 複素数の和
    Public Function iSum3(ByVal A As Complex, ByVal B As Complex, ByVal C As Complex) As Complex
        Dim _c As Complex
        _c.R = A.R + B.R + C.R
        _c.I = A.I + B.I + C.I
        Return _c
    End Function

    ' 複素数の積
    Public Function iPro(ByVal A As Complex, ByVal B As Complex) As Complex
        Dim _c As Complex
        _c.R = A.R * B.R - A.I * B.I
        _c.I = A.R * B.I + B.R * A.I
        Return _c
    End Function

    ' 複素数の対応する要素の積
    Public Function iPrx(ByVal A As Complex, ByVal B As Complex) As Complex
        Dim _c As Complex
        _c.R = A.R * B.R
        ' Real and imaginary parts are multiplied separately, so this is not the complex product:
        ' (1+2i) and (3+4i) give 3+8i.
        _c.I = A.I * B.I
        Return _c
    End Function

    ' 複素数の商
    Public Function iDiv(ByVal A As Complex, ByVal B As Complex) As Complex
        Dim _c, D As Complex
        ' D is A times the conjugate of B. Dividing by |B|² completes the quotient. B = 0 gives
        ' NaN or infinity.
        D = iPQ(A, B)
        _c.R = D.R / (B.R ^ 2 + B.I ^ 2)
        _c.I = D.I / (B.R ^ 2 + B.I ^ 2)
        Return _c
    End Function

    ' 実数と複素数の積
    Public Sub RiPro(ByRef R As Single, ByRef I As Single, _
                     ByRef B As Complex)
        Dim _c As Complex
        ' The Double results are narrowed back into the Single arguments, so the caller's
        ' variables lose precision.
        _c.R = R : _c.I = I
        With iPro(_c, B)
            R = .R : I = .I
        End With
    End Sub

    ' 実数と複素数の商
    Public Sub RiDiv(ByRef R As Single, ByRef I As Single, _
                     ByRef B As Complex)
        Dim _c As Complex
        _c.R = R : _c.I = I
        With iDiv(_c, B)
            R = .R : I = .I
        End With
    End Sub

    '*******************************************************************************
    '    象限を考慮した偏角
    '*******************************************************************************
    Public Function iRag(ByVal A As Complex) As Single
        ' Uses the same quadrant correction as ImARG, so the result lies in (-π, π].
        Return Math.Atan(A.I / (A.R + 1.0E-20)) - _
                                            (A.R < 0) * Math.PI * ((A.I < 0) * 2 + 1)
    End Function

    '*******************************************************************************
    '    偏角から複素数表現
    '*******************************************************************************
    Public Function Ragi(ByVal R As Single) As Complex
        Dim _c As Complex
        ' Produces a point on the unit circle. Multiplying by it with iPro rotates a complex
        ' number by R radians.
        _c.R = Math.Cos(R)
        _c.I = Math.Sin(R)
        Return _c
    End Function

    '*******************************************************************************
    '    複素数 A , Bに変換(複素共役を乗ずる)
    '*******************************************************************************
    Public Function iPQ(ByVal A As Complex, _
                        ByVal B As Complex) As Complex
        Dim _c As Complex
        ' Computes A·conj(B). For A=1+2i and B=3+4i it gives 11+2i, which is the numerator used by
        ' iDiv.
        _c.R = A.R * B.R + A.I * B.I
        _c.I = -A.R * B.I + B.R * A.I
        Return _c
    End Function

    '*******************************************************************************
    '   複素数の大きさ
    '*******************************************************************************
    Public Function iABS(ByVal A As Complex) As Single
        ' The square root is computed in Double and returned as Single.
        Return Math.Sqrt(A.R ^ 2 + A.I ^ 2)
    End Function


    '**************************************************************************
    '   ラグランジュ補間
    '   X　：　X座標　0～3
    '   y　：　y座標　0～3
    '   op()  3　～　0　　順に格納されている
    '**************************************************************************
    Public Sub Foln(ByVal X As Double(), ByVal y As Double(), ByRef op As Double(), ByVal I As Integer)
    End Sub

    Public Sub Foln3(ByVal X As Double(), ByVal y As Double(), ByRef op As Double())
        ' Fits y = op(3)x³ + op(2)x² + op(1)x through points 1 to 3 by using y/x = op(3)x² +
        ' op(2)x + op(1). X(1), X(2) and X(3) must be nonzero and distinct. Index 0 is neither
        ' read nor written. Example: points (1,1), (2,8), (3,27) give op(3)=2/2=1.
        op(3) = (-y(2) / X(2) + y(3) / X(3) + (-y(2) / X(2) + y(1) / X(1)) * (X(2) - X(3)) / (X(1) - X(2))) / ((X(3)) ^ 2 - (X(2)) ^ 2 - ((X(2)) ^ 2 - (X(1)) ^ 2) * (X(2) - X(3)) / (X(1) - X(2)))
        ' Taken from the difference of y/x at points 1 and 2, once op(3) is known. In the example
        ' it gives (3-4+1)/(-1) = 0.
        op(2) = (op(3) * ((X(2)) ^ 2 - (X(1)) ^ 2) - y(2) / X(2) + y(1) / X(1)) / (X(1) - X(2))
        ' Back-substitutes at point 2. In the example it gives (8-8)/2 = 0, recovering y = x³.
        op(1) = (y(2) - (op(3) * (X(2)) ^ 3 + op(2) * (X(2)) ^ 2)) / X(2)
    End Sub
End Module
