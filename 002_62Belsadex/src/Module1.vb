Module Module1
    Function f(ByVal x As Double) As Double
        Return (3 * Math.Log(x + 1) / (1 + Math.Log(x + 1)))
    End Function
    Function int(ByVal a As Double, ByVal b As Double) As Double
        Dim h As Double = 0.1
        ' n counts the interior nodes only: for b = 50, n = 500 - 1 = 499, covering a+0.1 through
        ' a+49.9. When b = a, n is -1 and the loop is skipped.
        Dim n As Integer = (b - a) / h - 1
        Dim s As Double
        For i As Integer = 1 To n
            s += h * f(i * h + a)
        Next
        ' Endpoints get half weight, completing the trapezoid rule; with a = b = 0 this gives 0.05
        ' * (0 + 0) = 0.
        s += h / 2 * (f(a) + f(b))
        Return s
    End Function
    Sub Main()
        Dim Tmax As Double = 300
        Dim Tmin As Double = 0
        Dim h As Double = 50
        Dim a As Double = 0
        Dim b As Double = 300
        Dim step_t As Double = 0.1
        Dim Tt As Double
        Console.WriteLine(" Шаг интегрирования по t:  {0:f2}", step_t)
        Console.WriteLine()
        Console.WriteLine("        T        Cp           H(T)")
        Console.WriteLine(" ------------------------------------")
        ' (300 - 0) / 50 = 6, so seven rows: T = 0, 50, …, 300.
        For t As Integer = 0 To (Tmax - Tmin) / h
            Tt = Tmin + t * h
            ' At T = 0 both f and the integral are zero, so they print without decimals.
            If Tt = 0 Then
                Console.WriteLine("  {0,8}     {1,-7:F0}   {2:F0}  ", Tt, f(Tt), int(a, Tt))
            Else
                Console.WriteLine("  {0,8}     {1,-7:F5}   {2:F5}  ", Tt, f(Tt), int(a, Tt))
            End If
        Next
        Console.ReadLine()
    End Sub
End Module
