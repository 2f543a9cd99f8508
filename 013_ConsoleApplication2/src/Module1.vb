Module Module1

    Function f(ByVal t As Double) As Double
        Return System.Math.Cos(t) - System.Math.Sin(t)
    End Function

    Function g(ByVal a As Double) As Double
        Return -(System.Math.Sin(a) + System.Math.Cos(a))
    End Function

    Sub Main()

        Dim t As Double
        Dim a As Double = 0
        Dim u As Double = 0
        Dim b As Double
        Dim v As Double = 1
        Dim x As Double
        Dim w As Double = 1
        Dim c As Double
        b = 0.2
        c = 0.2
        Dim h As Double = 0.01

        Console.WriteLine("{0:F2}            {1:F4}            {2:F4}", a, v, w)
        ' (0.2 - 0) / 0.01 gives about 20 steps.
        For i = 1 To (b - a) / h
            ' Euler steps use t and x from the previous pass (zero on the first), so t and x must
            ' be advanced only after these lines.
            v = v + h * f(t)
            w = w + h * g(x)

            t = a + i * h
            x = u + i * h
            Dim wExact As Double = f(t)
            Dim vExact As Double = -g(x)

            Console.WriteLine("{0}   {1:F4}   {2:F4}   {3:F4}   {4:F4}", t, v, vExact, w, wExact)
        Next
        Console.ReadLine()
    End Sub

End Module
