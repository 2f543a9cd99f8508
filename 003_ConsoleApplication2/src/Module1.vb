' Integrates a product's amount over time with Euler's method, writing each step to the console
' and to a tab-separated file.
Imports System.IO
Module Module1
    Private Const k2 As Double = 0.0065, k1 As Double = 0.05
    Private A0 As Double = 1.0

    Public Function dp(ByVal p As Double, ByVal t As Double) As Double
        ' Rate combines formation from a reactant decaying as A0·e^(-k1·t) with first-order loss
        ' k2·p.
        dp = k1 * A0 * Math.Exp(-k1 * t) - k2 * p
    End Function

    Sub Main()

        Dim writer As StreamWriter = New StreamWriter("output.csv")
        Dim ti As Integer = 0, tf As Integer = 500, dt As Integer = 10, t As Integer, p As Double
        t = ti : p = 0.0
        Console.WriteLine("Расчет методом Эйлера кинетики хим.реакции")
        Console.WriteLine()
        Console.WriteLine("Начальное значение t; {0}", ti)
        Console.WriteLine("Начальное значение P; {0}", p)
        Console.WriteLine("Конечное значение t; {0}", tf)
        Console.WriteLine("Шаг интегрирования; {0}", dt)
        Console.WriteLine()
        Console.WriteLine("  t; [P]")
        ' There are 51 rows, for t = 0 to 500, and each row prints p before stepping.
        For t = ti To tf Step dt
            Console.WriteLine("{0,3}; {1}", t, p)
            writer.WriteLine("{0,3}" + Chr(9) + " {1}", t, p)
            ' The first step gives 0 + 10·0.05 = 0.5.
            p = p + dt * dp(p, t)
        Next
        writer.Close()
        Console.ReadLine()
    End Sub

End Module
