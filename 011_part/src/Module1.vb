''' <summary>
''' Reads paired x;y rows from data.csv, fits a least-squares line of g (a log term of y plus a
''' scaled log of kelvin temperature) against f (reciprocal kelvin temperature), and reports the
''' slope, intercept, correlation and a value derived from the slope. Main fills the arrays first,
''' then averages, then sums, so the statistics depend on that order.
''' </summary>
Module Module1

    Function f(ByVal x As Double) As Double
        ' One over the kelvin temperature. Example: 100 gives 1/373.15 ≈ 0.0026799.
        Return 1 / (x + 273.15)
    End Function

    ''' <summary>
    ''' Main always passes B = 0.8403; y=1, x=0 gives about 2.1249 + 0.8403*2.4364 ≈ 4.1722.
    ''' </summary>
    Function g(ByVal y As Double, ByVal x As Double, ByVal B As Double) As Double
        Return Math.Log10(y * 133.322) + B * Math.Log10(x + 273.15)
    End Function


    Sub Main()

        Dim A As Double, _
            B As Double, _
            DH As Double, _
            r As Double

        Dim s As String

        Dim inF As New System.IO.StreamReader("data.csv")

        ' With N = 0 the loops are skipped and the averages become NaN.
        Dim N As Integer = Integer.Parse(inF.ReadLine())

        Dim X(N - 1) As Double
        Dim Y(N - 1) As Double
        Dim ip As Integer
        For ip = 0 To (N - 1)
            s = inF.ReadLine

            ' A row with no semicolon makes IndexOf return -1, so Substring throws.
            X(ip) = Double.Parse(s.Substring(0, s.IndexOf(";")))
            Y(ip) = Double.Parse(s.Substring(s.IndexOf(";") + 1))
        Next

        Dim fAv As Double = 0, _
            gAv As Double = 0

        For ip = 0 To (N - 1)

            fAv += f(X(ip))
            gAv += g(Y(ip), X(ip), 0.8403)

        Next

        fAv /= N
        gAv /= N

        Dim Snum As Double = 0, _
            Sden As Double = 0

        Dim c(4) As Double


        For ip = 0 To N - 1

            ' Deviation sums make A = Snum/Sden the least-squares slope of g on f.
            Snum += (f(X(ip)) - fAv) * (g(Y(ip), X(ip), 0.8403) - gAv)

            Sden += (f(X(ip)) - fAv) ^ 2

            c(0) += f(X(ip))
            c(1) += (f(X(ip))) ^ 2
            c(2) += g(Y(ip), X(ip), 0.8403)
            c(3) += (g(Y(ip), X(ip), 0.8403)) ^ 2
            c(4) += (f(X(ip)) * g(Y(ip), X(ip), 0.8403))
        Next

        ' r uses raw sums instead, and Abs keeps it between 0 and 1.
        r = Math.Abs((N * c(4) - c(0) * c(2)) / Math.Sqrt((N * c(1) - c(0) ^ 2) * (N * c(3) - c(2) ^ 2)))

        A = Snum / Sden
        B = gAv - A * fAv
        ' Multiplying by ln 10 turns the base-10 slope into natural-log terms.
        DH = -A * 8.31441 * Math.Log(10)

        Console.WriteLine(" Уравнение прямой:")
        Console.WriteLine()
        Console.WriteLine(" Y = {0:f6} * X + {1:f6}", A, B)
        Console.WriteLine()
        Console.WriteLine()
        Console.WriteLine(" Коэффициент корреляции: r = {0:F4}", r)
        Console.WriteLine()
        Console.WriteLine("-------------------------------------------------")
        Console.WriteLine()

        Console.WriteLine(" i    Xi      1/Xi      Yi      A*Xi+B     Delta")
        Console.WriteLine()

        For ip = 0 To N - 1

            ' Delta is g minus the fitted value.
            Console.WriteLine("{0,3}  {1,7:F2} {2:F5} {3:F4} {4:F4} {5:F6}", _
             ip + 1, X(ip) + 273.15, f(X(ip)), g(Y(ip), X(ip), 0.8403), _
             (A * f(X(ip)) + B), g(Y(ip), X(ip), 0.8403) - (A * f(X(ip)) + B))

        Next

        Console.WriteLine()
        Console.WriteLine()
        Console.WriteLine("  DHv = {0:f1}", DH)

        inF.Close()
        Dim outf As New System.IO.StreamWriter("Dima.csv")
        Dim i As Integer
        For i = 0 To (N - 1)
            outf.WriteLine("   {0:F5} {1:F4} {2:F4} ", f(X(i)), g(Y(i), X(i), 0.8403), (A * f(X(i)) + B), g(Y(i), X(i), 0.8403))
        Next i
        outf.Close()


        ' Waits for Enter before exiting.
        Console.ReadLine()

    End Sub

End Module
