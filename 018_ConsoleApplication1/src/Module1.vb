''' <summary>
''' Solves dP/dt = k_1·A·e^(−k_1·t) − k_2·P with explicit Euler steps, writing the t and P table to
''' output.csv, then resetting and printing the same table to the console.
''' </summary>
Module Module1

    Dim A As Double = 1
    Dim k_1 As Double = 0.05
    Dim k_2 As Double = 0.0065

    Function diff(ByVal t As Double, ByVal P As Double) As Double
        ' The first term is a source decaying at rate k_1 and the second a loss proportional to P;
        ' at t=0, P=0 it gives 0.05.
        Return k_1 * A * Math.Exp(-k_1 * t) - k_2 * P
    End Function

    Sub Main()
        Dim t0, P0, t_end, h As Double

        t0 = 0
        P0 = 0
        h = 10
        t_end = 500
        Dim writer As New IO.StreamWriter("output.csv")
        writer.WriteLine(" Расчет методом Эйлера кинетики хим. реакции")
        writer.WriteLine()
        writer.WriteLine(" Начальное значение t; {0}", t0)
        writer.WriteLine(" Начальное значение P; {0}", P0)
        writer.WriteLine(" Конечное значение t; {0}", t_end)
        writer.WriteLine(" Шаг интегрирования; {0}", h)
        writer.WriteLine()
        writer.WriteLine("      t; [P]")
        ' With t_end/h = 50 this writes 51 rows for t = 0..500. Each row is written before its
        ' step, so P reaches 10·0.05 = 0.5 at t=10.
        For i = 0 To CInt(t_end / h)
            writer.WriteLine("    {0}; {1}", t0, P0)
            P0 += h * diff(t0, P0)
            t0 += h
        Next
        writer.Close()

        ' The file loop left t0 at 510, so the reset makes the console table match the file.
        t0 = 0
        P0 = 0
        Console.WriteLine(" Расчет методом Эйлера кинетики хим. реакции")
        Console.WriteLine()
        Console.WriteLine(" Начальное значение t; {0}", t0)
        Console.WriteLine(" Начальное значение P; {0}", P0)
        Console.WriteLine(" Конечное значение t; {0}", t_end)
        Console.WriteLine(" Шаг интегрирования; {0}", h)
        Console.WriteLine()
        Console.WriteLine("      t; [P]")
        For i = 0 To CInt(t_end / h)
            Console.WriteLine("    {0}; {1}", t0, P0)
            P0 += h * diff(t0, P0)
            t0 += h
        Next
        Console.ReadLine()
    End Sub

End Module
