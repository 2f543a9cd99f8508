''' <summary>
''' Finds, by bisection, a root of f on [0, 1] for fixed K and p, then prints it as a percentage.
''' Main keeps halving the interval and always keeps the half whose ends differ in sign.
''' </summary>
Module Module1
    Function f(ByVal x As Double, ByVal K As Double, ByVal p As Double) As Double
        ' At x=0 this gives -16K, which is below zero, and at x=1 it gives 27p², which is above
        ' zero, so [0, 1] contains a root.
        Return p ^ 2 * (3 * x) ^ 3 * x - K * (2 + 2 * x) ^ 2 * (2 - 2 * x) ^ 2
    End Function

    Sub Main()
        Console.WriteLine(" Введите значение погрешности")
        Dim eps As Double = 0.000001
        Console.WriteLine(" Введите значение рК")
        Const rK As Double = 6.88
        ' With rK 6.88, K is about 1.3e-7.
        Dim K As Double = 10 ^ -rK
        Dim p As Double = 10
        '########################################################
        Dim a As Double = 0
        Dim b As Double = 1
        Dim c As Double
        Dim f_a As Double = f(a, K, p)
        Dim f_b As Double = f(b, K, p)
        Dim f_c As Double
        ' The loop stops once the interval is narrower than 2·eps, so its midpoint is within eps
        ' of the root.
        While Math.Abs(b - a) > 2 * eps
            c = (b + a) / 2
            f_c = f(c, K, p)
            ' A negative product puts the sign change, and so the root, in [a, c].
            If f_a * f_c < 0 Then
                b = c
                f_b = f_c
            Else
                a = c
                f_a = f_c
            End If
            ' Checks that the stored end values still match f and still differ in sign.
            If f_a <> f(a, K, p) Or f_b <> f(b, K, p) Or Math.Sign(f_a) = Math.Sign(f_b) Then
                Console.WriteLine("   ERROR!!!")
            End If
        End While
        c = (a + b) / 2
        '########################################################
        Console.WriteLine(" При давлении {0} атм и рК = {1} ", p, -Math.Log10(K))
        ' Multiplying the fraction by 100 gives a percentage, so 0.5 prints as 50.00.
        Console.WriteLine(" было получено {0:f2}% C2H2", c * 100)
        Console.ReadLine()
    End Sub

End Module
