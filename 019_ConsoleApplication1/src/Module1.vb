Module Module1
    Sub Main()
        Dim L, U, X, t, h, S, P As Double
        Const Eps As Double = 0.000001
        Dim n As Integer
        t = 1
        X = 0.2
        L = 2.8
        h = 0.2
        n = 0
        P = 0
        S = 0
        Console.WriteLine(" t={0}", t)
        Console.WriteLine()
        Console.WriteLine(" L   Температура")
        Console.WriteLine(" ----------------")
        ' With X=0.2, L=2.8 and h=0.2 the bound is 13, so U runs 0.2 to 2.8 in 14 rows.
        For i As Integer = 0 To (L - X) / h
            U = X + i * h
            n = 0
            P = 0
            S = 0
            ' The series ends once the exponential factor drops below Eps; with t=1 that happens
            ' at n=26.
            Do
                n += 1
                ' Cos(nπ)−1 is −2 for odd n and 0 for even n, so only odd terms add to S.
                P = 30 / n / Math.PI * (Math.Exp(-2 * (n ^ 2 * Math.PI ^ 2) * t / 900) * (Math.Cos(n * Math.PI) - 1) * Math.Sin(n * Math.PI * U / 3))
                S += P
            Loop Until Math.Exp(-2 * (n ^ 2 * Math.PI ^ 2) * t / 900) < Eps
            ' The series sum is added to the linear part 10·U+10.
            S = 10 * U + 10 + S
            Console.WriteLine(" {0:F1}    {1,6:F3}", U, S)
        Next
        Console.ReadLine()
    End Sub
End Module
