Module Module1
    Function f(ByVal x As Double) As Double
        Return 1 / x
    End Function
    Sub Main()
        Dim n, j As Integer
        Dim h, a, b, Si, Sp, F1, F2, p, Jsi, Jp As Double
        Console.WriteLine("Число элементарных отрезков?")
        n = Integer.Parse(Console.ReadLine)
        ' The exact value, ln 3, used for the error column.
        p = Math.Log(1.5) - Math.Log(0.5)
        a = 0.5
        b = 1.5
        h = (b - a) / n
        For j = 1 To n - 1
            Si = f(a + j * h) * h
            Jsi = Jsi + Si
            ' Even j gets weight 2 and odd j weight 4 (Simpson's rule), which pairs the panels; an
            ' odd n's unpaired last panel is handled below.
            If (-1) ^ j > 0 Then
                Sp = h / 3 * 2 * (f(a + j * h))
            Else
                Sp = h / 3 * 4 * (f(a + j * h))
            End If
            Jp = Jp + Sp
        Next j
        ' Jsi holds only the interior nodes here, so F1 and F2 must be built before Jsi becomes
        ' the left sum below.
        F1 = Jsi + f(b) * h
        F2 = Jsi + (f(a) + f(b)) * h / 2
        Jsi = Jsi + f(a) * h
        Jp = Jp + (f(a) + f(b)) * h / 3
        ' The unpaired last panel of an odd n takes its own parabola through its midpoint.
        If n Mod 2 <> 0 Then Jp = Jp + h / 6 * (4 * f(b - h / 2) - f(b - h) - f(b))
        Console.WriteLine()
        Console.WriteLine("Метод            Интеграл       Ошибка вычислений")
        Console.WriteLine("прямоуг.лев.     {0:F6}{1,20:E6}", Jsi, p - Jsi)
        Console.WriteLine("прямоуг.прав.    {0:F6}{1,20:E6}", F1, p - F1)
        Console.WriteLine("трапеций         {0:F6}{1,20:E6}", F2, p - F2)
        Console.WriteLine("парабол          {0:F6}{1,20:E6}", Jp, p - Jp)
        Console.ReadLine()
    End Sub
End Module
