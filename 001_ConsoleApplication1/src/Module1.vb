''' <summary>
''' Reads expressions from the console line by line until input ends, and checks whether the round
''' brackets in each one are placed correctly. For each line, Main stores the absolute index of
''' every "(" and every ")" in two arrays. It then compares the two counts and requires the k-th
''' opening bracket to come before the k-th closing bracket. After each verdict it waits for Enter
''' and calls text to clear the screen and reprint the banner.
''' </summary>
Module Module1

    Sub text()
        Console.Clear()
        Console.WriteLine("Эта программа проверяет правильность")
        Console.WriteLine("расположения круглых скобок в выражении")
    End Sub

    Sub Main()
        Dim L_expression As String
        Dim L_open_bracket_count As Integer
        Dim L_close_bracket_count As Integer
        Dim L_open_parentheses() As Integer
        Dim L_close_parentheses() As Integer
        text()
        While True
            L_expression = Console.ReadLine
            ' ReadLine returns Nothing once input is exhausted, which ends the program.
            If L_expression Is Nothing Then Exit Sub
            ' The opening scan consumes L_expression, so the closing scan works on this untouched
            ' copy.
            Dim L_str As String = L_expression
            L_open_bracket_count = 0
            L_close_bracket_count = 0
            ' Length+1 slots are enough because each bracket occupies its own character.
            ReDim L_open_parentheses(L_expression.Length)
            ReDim L_close_parentheses(L_expression.Length)
            While L_expression.IndexOf("(") <> -1
                If L_open_bracket_count = 0 Then
                    L_open_parentheses(L_open_bracket_count) = L_expression.IndexOf("(")
                Else
                    ' The remainder's IndexOf is relative to the previous bracket, so that
                    ' bracket's index plus one is added back. For "a(b(c", the first "(" is at 1,
                    ' the remainder "b(c" gives 1, and 1+1+1=3 is the absolute index.
                    L_open_parentheses(L_open_bracket_count) = L_expression.IndexOf("(") + 1 + L_open_parentheses(L_open_bracket_count - 1)
                End If
                L_expression = L_expression.Substring(L_expression.IndexOf("(") + 1)
                L_open_bracket_count += 1
            End While
            While L_str.IndexOf(")") <> -1
                If L_close_bracket_count = 0 Then
                    L_close_parentheses(L_close_bracket_count) = L_str.IndexOf(")")
                Else
                    L_close_parentheses(L_close_bracket_count) = L_str.IndexOf(")") + 1 + L_close_parentheses(L_close_bracket_count - 1)
                End If
                L_str = L_str.Substring(L_str.IndexOf(")") + 1)
                L_close_bracket_count += 1
            End While
            If L_open_bracket_count <> L_close_bracket_count Then
                Console.WriteLine("Неравное количество скобок")
                Console.ReadLine()
                text()
                Continue While
            ElseIf L_open_bracket_count = 0 And L_close_bracket_count = 0 Then
                Console.WriteLine("В выражении нет скобок")
                Console.ReadLine()
                text()
                Continue While
            ElseIf (L_open_bracket_count = 0 Or L_close_bracket_count = 0) And (L_open_bracket_count <> 0 Or L_close_bracket_count <> 0) Then
                Console.WriteLine("Неравное количество скобок")
                Console.ReadLine()
                text()
                Continue While
            End If
            ' For ")(", the opening bracket is at 1 and the closing one at 0, so 1<0 fails.
            ' Continue While leaves this For and restarts the outer loop.
            For i As Integer = 0 To L_open_bracket_count - 1
                If L_open_parentheses(i) < L_close_parentheses(i) Then

                Else
                    Console.WriteLine("Скобки расположены неправильно")
                    Console.ReadLine()
                    text()
                    Continue While
                End If
            Next
            Console.WriteLine("Выражение корректно")
            Console.ReadLine()
            text()
        End While
    End Sub

End Module
