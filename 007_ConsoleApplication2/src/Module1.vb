Module Module1
    Const k = -2.08
    Private p As Double = 2
    Function f(ByVal x As Double) As Double
        Return (p ^ 4) * 256 * (x ^ 5) / (1 - x) / ((4 * x + 1) ^ 4) - 10 ^ k
    End Function
    Sub Main()
        Dim z As Double

        Dim a As Double = 0
        Dim b As Double = 1
        Dim eps As Double = 0.000001
        ' Bisection stops once the bracket is at most 2*eps wide, leaving the midpoint z within
        ' eps of a sign change of f on [0, 1].
        While Math.Abs(b - a) > 2 * eps
            z = (a + b) / 2
            ' A sign change between f(a) and f(z) means the root lies in the left half, so b
            ' moves; otherwise a moves.
            If (f(a) * f(z) < 0) Then
                b = z
            Else
                a = z
            End If
        End While
        ' The printed figure is z/(4z+1)*100, so z = 0.5 prints 16.67.
        Console.WriteLine("При давлении {0} атм и lgКр = {1} {2}было получено {3:F2} (CH3)2C6H4", p, k, vbNewLine, z / (4 * z + 1) * 100)
        Console.ReadLine()
    End Sub

End Module
