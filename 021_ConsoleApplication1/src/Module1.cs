using System;
using Microsoft.VisualBasic.CompilerServices;

namespace ConsoleApplication1
{
    sealed class Module1
    {
        public static long number(string x)
        {
            long numberRet = 0L;
            while (x != "")
            {
                x = x.Substring(1);
                numberRet = numberRet + 1L;
            }

            return numberRet;
        }

        public static string Space(long n)
        {
            string spaceRet = "";

            if (n == 0L)
                return "";

            // Для 0 - пустая строка
            for (long i = 0L; i <= n - 1L; i++)
                spaceRet = spaceRet + " ";
            return spaceRet;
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
            var rows = new string[checked((int)steps)];
            long max_length;									// Длина максимаотного дерева Паскаля
            // prev holds the previous row and is sized for the longest row, so it can be reused
            // for every row.
            var prev = new long[checked((int)steps)];
            for (long i = 0L; i <= steps - 1L; i++)					// Для каждой ступени
            {
                // A fresh array is needed because each inner value reads prev[j] and prev[j-1],
                // which must not be overwritten mid-row.
                var row = new long[i + 1];						// Текущая ступень
                for (long j = 0L; j <= i; j++)                                  // Построение текущей ступени
                {
                    if (j == 0L | j == i)                                                // Равна 1 по краям ступени
                        row[j] = 1L;
                    else
                        checked
                        {
                            // checked turns an overflow of long on large rows into an
                            // OverflowException.
                            row[j] = prev[j] + prev[j - 1L];       // elem = элемент предыдущей ступени + предыдущий от него
                        }
                }

                // Copy only after the whole row is built, for the reason above.
                for (long j = 0L; j <= i; j++)                                  // Текущая ступень в предыдущую ступень
                    prev[j] = row[j];

                for (long j = 0L; j <= i; j++)                                  // Вывод текущей ступени
                {
                    // Every number is followed by one space, e.g. row 3 becomes "1 3 3 1 "
                    // with length 8.
                    rows[i] = rows[i] + Conversions.ToString(row[j]) + " ";
                }
            }         // Предварительная формула

            // The last row is the widest, e.g. with 5 rows "1 4 6 4 1 " has length 10.
            max_length = number(rows[steps - 1L]);					// Получение длины последней (максимальной) ступени
            for (int i = 0; i <= steps - 1L; i++)				// Для каждой ступени
            {
                // Left padding is half the width difference, rounded down: (10 - 8) / 2 = 1 space
                // for "1 3 3 1 ".
                rows[i] = Space((max_length - number(rows[i])) / 2L) + rows[i];	// Ее ее длина вставляем пробелы, чтобы сделать равносторонний треугольник
                Console.WriteLine(rows[i]);
            }

            // Keeps the window open until Enter is pressed.
            Console.ReadLine();
        }
    }
}
