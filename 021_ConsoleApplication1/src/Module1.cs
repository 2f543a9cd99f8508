using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace ConsoleApplication1
{
    sealed class Module1
    {
        public static long number(string x)
        {
            long numberRet = default;
            while ((Operators.CompareString(x, "", false) != 0))
            {
                x = x.Substring(1);
                // checked makes the count throw OverflowException instead of wrapping.
                numberRet = checked((long)(numberRet + 1L));
            }

            return numberRet;
        }

        public static string Space(long n)
        {
            string countRet = "";

            if (n == 0L)
                return "";

            // Для 0 - пустая строка
            var loopTo = n - 1L;
            for (long i = 0L; i <= loopTo; i++)
                countRet = countRet + " ";
            return countRet;
        }

        [STAThread]
        public static void Main()
        {
            // Ввод числа ступеней
            Console.WriteLine(" Введите число ступеней:");
            long steps = Conversions.ToLong(Console.ReadLine());
            Console.WriteLine();
            // One text line per row; entries start null, and concatenating onto null in C# yields
            // just the appended text.
            var rows = new string[checked((int)(steps - 1L) + 1)];
            long max_length;									// Длина максимаотного дерева Паскаля
            // prev holds the previous row and is sized for the longest row, so it can be reused
            // for every row.
            var prev = new long[checked((int)(steps - 1L) + 1)];
            long curr_st = 0L;                                      // Для текущей ступени индексов
            var loopTo = steps - 1L;
            for (var i = curr_st; i <= loopTo; i++)					// Для каждой ступени
            {
                // A fresh array is needed because each inner value reads prev[j] and prev[j-1],
                // which must not be overwritten mid-row.
                var row = new long[checked((int)i + 1)];						// Текущая ступень
                var loopTo1 = i;                                                // Построение текущей ступени
                for (long j = 0L; j <= loopTo1; j++)
                {
                    if (j == 0L | j == i)                                                // Равна 1 по краям ступени
                        row[(int)j] = 1L;
                    else
                        checked
                        {
                            // checked turns an overflow of long on large rows into an
                            // OverflowException.
                            row[(int)j] = prev[(int)j] + prev[(int)(j - 1L)];       // elem = элемент предыдущей ступени + предыдущий от него
                        }
                }

                // Copy only after the whole row is built, for the reason above.
                var loopTo2 = i;                                                // Текущая ступень в предыдущую ступень
                for (long j = 0L; j <= loopTo2; j++)
                {
                    checked
                    {
                        prev[(int)j] = row[(int)j];
                    }
                }

                var loopTo3 = i;                                                // Вывод текущей ступени
                for (long j = 0L; j <= loopTo3; j++)
                {
                    checked
                    {
                        // Every number is followed by one space, e.g. row 3 becomes "1 3 3 1 "
                        // with length 8.
                        rows[(int)i] = rows[(int)i] + Conversions.ToString(row[(int)j]) + " ";
                    }
                }
            }         // Предварительная формула

            // The last row is the widest, e.g. with 5 rows "1 4 6 4 1 " has length 10.
            max_length = number(rows[checked((int)(steps - 1L))]);					// Получение длины последней (максимальной) ступени
            var loopTo4 = checked((int)(steps - 1L));
            for (int i = 0; i <= loopTo4; i++)				// Для каждой ступени
            {
                // Left padding is half the width difference, rounded down: (10 - 8) / 2 = 1 space
                // for "1 3 3 1 ".
                rows[i] = Space(checked(max_length - number(rows[i])) / 2L) + rows[i];	// Ее ее длина вставляем пробелы, чтобы сделать равносторонний треугольник
                Console.WriteLine(rows[i]);
            }

            // Keeps the window open until Enter is pressed.
            Console.ReadLine();
        }
    }
}
