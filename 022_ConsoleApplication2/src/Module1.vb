''' <summary>
''' Approximates the integral of e^x·x^n over [0,1] for n = 0 to 8 with the trapezoidal rule and
''' prints each result.
''' </summary>
Module Module1

    Sub Main()
        Dim a, a0, S, h, x, Integral As Double
        Dim I As Integer
        a0 = 0
        a = 1
        h = 0.01
        For n = 0 To 8
            S = 0
            ' Sums the 99 interior points x = 0.01 to 0.99, with the endpoints added below at half
            ' weight.
            For I = 1 To (a - a0) / h - 1
                x = a0 + I * h
                S = S + Math.Exp(x) * x ^ n
            Next
            Integral = h * ((Math.Exp(a0) * a0 ^ n + Math.Exp(a) * a ^ n) / 2 + S)
            Console.WriteLine("{0}  {1}", n, Integral)
        Next
        Console.ReadLine()
    End Sub

End Module
