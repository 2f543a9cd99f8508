Imports System.IO
Module Module1

    Sub Main()
        ' Expects MATRIX.txt in the working directory, laid out as two "rows;cols" header lines,
        ' the first matrix's rows, one separator line, then the second matrix's rows.
        Dim objSR As New StreamReader("MATRIX.txt")
        Dim s As String
        s = objSR.ReadLine
        Dim n As Integer
        n = s.IndexOf(";")
        ' NM holds row counts and MK column counts, with index 0 for the first matrix and index 1
        ' for the second.
        Dim NM(1) As Integer, MK(1) As Integer
        NM(0) = Integer.Parse(s.Substring(0, n))
        MK(0) = Integer.Parse(s.Substring(n + 1))
        s = objSR.ReadLine
        n = s.IndexOf(";")
        NM(1) = Integer.Parse(s.Substring(0, n))
        MK(1) = Integer.Parse(s.Substring(n + 1))
        ' Visual Basic array bounds are upper indices, so subtracting one gives exactly NM rows by
        ' MK columns.
        Dim matr1(NM(0) - 1, MK(0) - 1) As Double
        Dim matr2(NM(1) - 1, MK(1) - 1) As Double
        For i As Integer = 0 To NM(0) - 1
            s = objSR.ReadLine
            For j As Integer = 0 To MK(0) - 1
                n = s.IndexOf(";")
                ' Every value, including a row's last, must be followed by ';', or IndexOf returns
                ' -1 and Substring throws.
                matr1(i, j) = Double.Parse(s.Substring(0, n))
                s = s.Substring(n + 1)
            Next
        Next
        ' Discards the line between the two matrices.
        s = objSR.ReadLine
        For i As Integer = 0 To NM(1) - 1
            s = objSR.ReadLine
            For j As Integer = 0 To MK(1) - 1
                n = s.IndexOf(";")
                matr2(i, j) = Double.Parse(s.Substring(0, n))
                s = s.Substring(n + 1)
            Next
        Next
        objSR.Close()
        ' Multiplication needs the first matrix's columns to equal the second's rows; for example,
        ' 2×3 times 3×4 gives 2×4.
        If MK(0) <> NM(1) Then
            Console.WriteLine("    ERROR!!!")
        Else
            Dim matr_rez(NM(0) - 1, MK(1) - 1) As Double
            For i As Integer = 0 To NM(0) - 1
                For j As Integer = 0 To MK(1) - 1
                    For t As Integer = 0 To MK(0) - 1
                        matr_rez(i, j) += matr1(i, t) * matr2(t, j)
                    Next
                Next
            Next
            Dim objSW As New StreamWriter("mult.txt")
            objSW.WriteLine(" Произведение матриц равно:")
            objSW.WriteLine()
            For i As Integer = 0 To NM(0) - 1
                ' Each row starts on a new line, and each value ends with ';'.
                objSW.WriteLine()
                For j As Integer = 0 To MK(1) - 1
                    objSW.Write("{0};", matr_rez(i, j))
                Next
            Next
            objSW.Close()
        End If

    End Sub

End Module
