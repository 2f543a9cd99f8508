' Prints a table of the root of t*x^4 + x^2 + 5x - 6 on [0.9, 1] for t = 0.0 to 1.0, found once by
' bisection (D) and once by Newton's method (K) starting at 0.9.
Imports System.Math
Module Module1
    Const eps As Double = 0.00001
    Function F(ByVal t As Double, ByVal x As Double) As Double
        Return t * x ^ 4 + x ^ 2 + 5 * x - 6
    End Function
    Function Fpr(ByVal t As Double, ByVal x As Double) As Double
        Return 4 * t * x ^ 3 + 2 * x + 5
    End Function
    Function D(ByVal a As Double, ByVal b As Double, ByVal t As Double) As Double
        Dim x As Double
        Do
            x = (a + b) / 2
            ' Keeps the half whose ends differ in sign; an exact zero at x moves a up to x.
            If F(t, a) * F(t, x) < 0 Then
                b = x
            Else
                a = x
            End If
        Loop While (b - a) / 2 >= eps
        Return x
    End Function
    Function K(ByVal x0 As Double, ByVal t As Double) As Double
        Dim x As Double
        Do
            x = x0 - F(t, x0) / Fpr(t, x0)
            x0 = x
        Loop While Abs(F(t, x0) / Fpr(t, x0)) >= eps
        Return x
    End Function
    Sub Main()
        Dim a, b, h, t As Double
        Dim t1 As Double = 1, t0 As Double = 0
        h = 0.1 : a = 0.9 : b = 1
        For i = 0 To (t1 - t0) / h
            t = t0 + i * h
            Console.WriteLine("{0:F1}  {1:F5}  {2:F5} ", t, D(a, b, t), K(a, t))
        Next
        Console.ReadLine()
    End Sub
End Module
