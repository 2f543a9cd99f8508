' Reads a count n and then n space-separated records of two integers and two reals from Input.txt,
' and turns each record into a point x = ln(Rmid²/(X·Y)), y = V. It fits a least-squares line y =
' a·x + b and prints the line, the absolute correlation coefficient and a residual table. Each
' point and its fitted value also go to Output.csv, and e and K are then derived from a and b.
Imports System.IO

Module Module1

    Sub Main()
        Dim R0, K, a, b, e, X, Y, Xmid, Ymid, Sx, Sy, Sxx, SX2, Syy, Sxy, Rmid As Double
        Dim n, i As Integer
        Dim S1 As String
        Dim reader As StreamReader = New StreamReader("Input.txt")
        Dim writer As StreamWriter = New StreamWriter("Output.csv")

        S1 = reader.ReadLine()
        n = Integer.Parse(S1)

        ' Each array holds n+1 elements, but only indices 1 to n are used.
        Dim Vmass(n), Rmass(n) As Double

        Sx = 0
        Sy = 0

        SX2 = 0
        Syy = 0
        Sxy = 0


        For i = 1 To n
            S1 = reader.ReadLine()
            ' Fields are peeled off at the first space in turn. For example, "2 3 6 1.5" gives
            ' X=2, Y=3, Rmid=6, V=1.5 and x = ln(36/6) ≈ 1.792.
            X = Integer.Parse(S1.Substring(0, S1.IndexOf(" ")))
            S1 = S1.Substring(S1.IndexOf(" ") + 1)
            Y = Integer.Parse(S1.Substring(0, S1.IndexOf(" ")))
            S1 = S1.Substring(S1.IndexOf(" ") + 1)
            Rmid = Double.Parse(S1.Substring(0, S1.IndexOf(" ")))
            Vmass(i) = Double.Parse(S1.Substring(S1.IndexOf(" ") + 1))


            'Ожидаем, что вычисления размеров будут приблизительными. Поэтому рассматриваем сферическую модель клеток.
            Rmass(i) = Math.Log(Rmid ^ 2 / (X * Y))
            'Математическая статистика 26.3

            Sx += Rmass(i)
            Sy += Vmass(i)

            ' These raw sums feed the Pearson formula for R0, whose sign is dropped by Math.Abs.
            SX2 += Rmass(i) ^ 2
            Syy += Vmass(i) * Vmass(i)
            Sxy += Rmass(i) * Vmass(i)
        Next i


        'http://www.statuprimer.com/general-informacia/statisticheskij-analiz-znacheniya-koefficiera-korrelacii
        R0 = Math.Abs((n * Sxy - Sx * Sy) / Math.Sqrt((n * SX2 - Sx ^ 2) * (n * Syy - Sy ^ 2)))

        Xmid = Sx / n
        Ymid = Sy / n

        Sxx = 0
        ' Sxy is reused as a centred cross product, so the slope is Σdx·dy/Σdx² and the intercept
        ' passes through the means.
        Sxy = 0

        For i = 1 To n
            Sxy += (Rmass(i) - Xmid) * (Vmass(i) - Ymid)
            Sxx += (Rmass(i) - Xmid) ^ 2
        Next i

        'Математическая статистика 26.8
        a = (Sxy / Sxx)
        b = Ymid - a * Xmid
        Console.WriteLine("Уравнение прямой:")
        Console.WriteLine()
        ' A negative b prints its own minus sign, and b = 0 prints with no operator.
        If b > 0 Then
            Console.WriteLine("Y = {0:F5} * X + {1:F5}", a, b)
        Else
            Console.WriteLine("Y = {0:F5} * X {1:F5}", a, b)
        End If
        Console.WriteLine()
        Console.WriteLine()
        'http://www.efunda.com/math/num_interpolation/regression.cfm
        Console.WriteLine("Коэффициент корреляции: r = {0:F4}", R0)
        Console.WriteLine()
        Console.WriteLine("-------------------------------------------")
        Console.WriteLine()
        Console.WriteLine(" i     Xi      Yi        A*Xi+B     Delta")
        Console.WriteLine()
        For i = 1 To n
            ' Delta is the observed value minus the fitted value.
            Console.WriteLine("{0,2} {1,8:F4}  {2,8:F4}  {3,8:F4}  {4,10:E2}", i, Rmass(i), Vmass(i), a * Rmass(i) + b, Vmass(i) - (a * Rmass(i) + b))
            writer.WriteLine("{0} {1} {2}", Rmass(i), Vmass(i), a * Rmass(i) + b)
        Next i


        e = 4.184665282E-21 / (a * 2)
        ' Substituting e gives K = exp(-b/a).
        K = Math.Exp(-b * 2 * e / 4.184665282E-21)
        Console.WriteLine()
        Console.WriteLine()
        Console.WriteLine(" K = {0:E3}", K)
        Console.WriteLine()
        Console.WriteLine(" e = {0:E3}", e)
        reader.Close()
        writer.Close()
        Console.ReadLine()
    End Sub

End Module
