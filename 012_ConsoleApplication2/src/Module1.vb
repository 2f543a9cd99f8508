''' <summary>
''' Solves y' = cos x + sin y with y(2.5) = 0 by Euler's method and prints a table up to x = 4 in
''' intervals of 0.25. Each interval is integrated with n and with 2n substeps, and n doubles until
''' the two results agree.
''' </summary>
Module Module1

    ''' <summary>
    ''' Right-hand side f(x, y) of the equation y' = f(x, y).
    ''' </summary>
    Function diff(ByVal x As Double, ByVal y As Double) As Double
        diff = Math.Cos(x) + Math.Sin(y)
    End Function

    Sub Main()

        Dim h, x, xend, y, y1, y2, xf, dy As Double
        Dim i, j, n As Integer

        y = 0
        y2 = 0
        dy = 0.25
        h = 0.001
        xf = 2.5
        xend = 4
        n = 1

        Console.WriteLine(" x       y       y'         h/2n         2n")
        Console.WriteLine(" ------------------------------------------------")
        Console.WriteLine(" {0:f}    {1:f4}    {2:e1}", xf, y, diff(xf, y))

        ' (4 - 2.5) / 0.25 gives 6 intervals, j = 0..5, each starting from the last accepted value
        ' y2.
        For j = 0 To CInt((xend - xf) / dy) - 1
            ' n carries over from earlier intervals, so later intervals start from the finest
            ' count reached so far.
            Do
                x = xf + j * dy
                y = y2
                y1 = y2
                For i = 1 To n
                    y = y + dy / n * diff(x, y)
                    x = x + dy / n
                Next i
                x = xf + j * dy
                For i = 1 To 2 * n
                    y1 = y1 + dy / (2 * n) * diff(x, y1)
                    x = x + dy / 2 / n
                Next i
                n = n * 2
            Loop Until Math.Abs((y1 - y) / y) <= h
            y2 = y1
            ' After doubling, dy / n is the substep that produced y1, and x is the interval's
            ' right end.
            Console.WriteLine(" {0:f}  {1:f4}   {2:e1}   {3:e1}    {4}", _
              x, y1, diff(x, y1), dy / n, n)
        Next j
        Console.ReadLine()
    End Sub

End Module
