''' <summary>
''' Reads a starting position, starting velocity and end time, then steps a one-dimensional motion
''' forward under the force from a(x) and writes t, x and u rows to output.csv. A turning-point
''' counter shared across the loop records the first and third velocity sign changes, and their
''' difference is reported as the oscillation period.
''' </summary>
Module Module1
    ''' <summary>
    ''' Returns minus the slope of (1 − e^(−x))², so it is zero at x = 0; at x = ln 2 it gives
    ''' −2·0.5·0.5 = −0.5.
    ''' </summary>
    Function a(x As Double) As Double
        Return -2 * Math.Exp(-x) * (1 - Math.Exp(-x))
    End Function
    Sub Main()
        Dim T, x, u, Period1, Period2, dt, t_end, Turns As Double
        Dim writer As New System.IO.StreamWriter("output.csv")

        Console.WriteLine("Введите необходимые данные:")
        Console.Write(" х 0 = ") : x = Double.Parse(Console.ReadLine())
        Console.Write("u0 = ") : u = Double.Parse(Console.ReadLine())
        ' The step is fixed at 0.001 and no input is read for it.
        Console.Write("шаг по времени: = ") : dt = 0.001
        Console.Write(" кон _t = ") : t_end = Double.Parse(Console.ReadLine())
        Console.WriteLine()
        writer.WriteLine("t; x(t); u(t)")
        While (T < t_end)

            ' Output
            writer.WriteLine("{0}; {1}; {2}; ", T, x, u)
            'END Output

            If (u * (u + a(x) * dt) < 0 And Turns < 1) Then
                ' A turning point is where the next velocity changes sign; the first sets Period1,
                ' the third sets Period2, one full swing later.
                Period1 = T
                Turns = Turns + 1
            ElseIf (u * (u + a(x) * dt) < 0 And Turns < 3) Then
                Period2 = T
                Turns = Turns + 1
            End If
            ' Position moves with the old u, then u uses the new x.
            x = x + u * dt
            u = u + a(x) * dt
            T = T + dt
        End While
        ' Only after three sign changes within t_end are both period marks set.
        If (Turns = 3) Then
            Console.WriteLine(" Период колебаний : {0}", Period2 - Period1)
            writer.WriteLine("Period: {0}", Period2 - Period1)
        Else
            Console.WriteLine("!Ошибка! Невозможно определить период колебания при заданном времени")
            writer.WriteLine("!Error! Time interval is not valid")
        End If
        writer.Close()

        Console.ReadLine()
    End Sub

End Module
