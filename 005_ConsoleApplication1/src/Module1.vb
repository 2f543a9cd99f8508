Imports System.IO
Imports System.Math

Module Module1

    'Вид функции T(T)
    Public Function f(ByVal T As Double) As Double
        Return (1 / (T + 273.15))
    End Function
    
    'Вид функции P(T)
    Public Function g(ByVal P As Double, ByVal T As Double, ByVal B As Double) As Double
        ' Pressure goes from mmHg to Pa (×133.322), plus B times log10 of the Kelvin temperature;
        ' with B=0 only log10(P*133.322) remains.
        Return (Math.Log10(P * 133.322) + B * Math.Log10(T + 273.15))
    End Function

    
    Sub Main()
        'Переменные
        Dim s As String    'Читаемая строка
        Dim k As Integer   'Количество точек экспериментальных точек
        Dim i As Integer
        Dim Av_T As Double    'Среднее T*
        Dim Av_P As Double      'Среднее P*
        Dim cov_T_P As Double   'Ковариация
        Dim D_T As Double       'Дисперсия T
        Dim DHv As Double       'Теплота испарения
        Dim A As Double, B As Double, r As Double    'Коэф наклона прямой, cвободный член прямой, коэф корреляции
        Dim P() As Double


        'Считываем количество точек из файла
        Dim F_in As New StreamReader("Data.txt")
        s = F_in.ReadLine
        k = Integer.Parse(s)


        'Объявляем массивы
        ReDim P(k - 1)
        Dim X(k - 1) As Double
        Dim Y() As Double


        'Считываем температуры в X(), давление в P()
        For i = 0 To k - 1

            s = F_in.ReadLine
            ' Each line must be "temperature;pressure"; a line without ";" makes Substring throw.
            X(i) = Double.Parse(s.Substring(0, s.IndexOf(";")))   'Заполняем массив Х для вывода
            P(i) = Double.Parse(s.Substring(s.IndexOf(";") + 1))   'Заполняем массив P для пересчёта

        Next i


        'Средние значения
        Av_T = 0
        Av_P = 0

        For i = 0 To k - 1

            Av_T = Av_T + f(X(i))
            ' The same 0.8403 appears in every g call, so change all of them together.
            Av_P = Av_P + g(P(i), X(i), 0.8403)    'В степень 0.8403 возводим Tс Тс=647,096К-температура в критической точки

        Next i

        Av_T = Av_T * (1 / k)
        Av_P = Av_P * (1 / k)

        cov_T_P = 0
        D_T = 0

        ReDim Y(4)
        For i = 0 To k - 1

            cov_T_P = cov_T_P + ((f(X(i)) - Av_T) * (g(P(i), X(i), 0.8403) - Av_P))  'Ковариация
            D_T = D_T + (f(X(i)) - Av_T) ^ 2   'Дисперсия

            Y(0) = Y(0) + f(X(i))
            Y(1) = Y(1) + f(X(i)) ^ 2
            Y(2) = Y(2) + g(P(i), X(i), 0.8403)
            Y(3) = Y(3) + g(P(i), X(i), 0.8403) ^ 2
            Y(4) = Y(4) + f(X(i)) * g(P(i), X(i), 0.8403)

        Next i


        ' Pearson coefficient built from raw sums; Abs drops the sign, so a falling line still
        ' gives r near 1.
        r = Abs((((k * Y(4)) - (Y(0) * Y(2))) / Sqrt((k * Y(1) - (Y(0) ^ 2)) * (k * Y(3) - (Y(2) ^ 2)))))
        ' If all temperatures are equal, D_T is zero and the slope becomes infinite or NaN.
        A = cov_T_P / D_T
        B = (Av_P - A * Av_T)
        ' ln(10) turns the base-10 slope into a natural-log slope, and 8.31441 is the gas constant
        ' in J/(mol·K).
        DHv = (-A * 8.31441 * Math.Log(10))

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

        For i = 0 To k - 1
            Console.WriteLine("{0,3}  {1,7:f2}  {2:f5}   {3:f4}    {4:f4}   {5:f6}", i + 1,
                               X(i) + 273.15, f(X(i)), g(P(i), X(i), 0.8403),
                               (A / (X(i) + 273.15) + B), g(P(i), X(i), 0.8403) - (A / (X(i) + 273.15) + B))
        Next i
        Console.WriteLine()
        Console.WriteLine()
        Console.WriteLine("  DHv = {0:f1}", DHv)
        F_in.Close()
        Console.ReadLine()

    End Sub
End Module
