/*
 * Reads lines of whitespace-separated integers from the console and reports whether each sequence
 * is an even or odd permutation. Main normalises the spacing and uses number to count the
 * separators, which sizes the array. It parses each piece and bubble-sorts the array while
 * counting swaps. Parity then turns that count into the verdict. A line that fails to parse prints
 * a hint and prompts again, and end of input (a null line) ends the program.
 */
using System;

namespace ConsoleApplication1
{
    internal static class Module1
    {
        /// <summary>
        /// Counts the occurrences of character in x by repeatedly cutting x just past the next
        /// match; "4 1 3" with " " gives 2, and a string without the character gives 0.
        /// </summary>
        public static int number(string x, string character)
        {
            int n = 0;
            while (x.IndexOf(character) != -1)
            {
                n++;
                x = x.Substring(x.IndexOf(character) + 1);
            }

            return n;
        }

        public static bool Parity(int x)
        {
            // For a negative odd x the remainder is -1, so this still reports false.
            if (x % 2 == 0)
                return true;
            else
                return false;
        }

        [STAThread]
        public static void Main()
        {
            while (true)
            {
                Console.WriteLine(" Введите перестановку:");
                var x = Console.ReadLine();
                if (x == null)
                    return;
                // n separators mean n+1 numbers, so the empty pieces of doubled, leading or
                // trailing spaces are dropped first.
                x = string.Join(" ", x.Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries));
                var n = number(x, " ");
                var a = new int[n + 1];
                int i, j;
                var read = true;
                checked
                {
                    // Each pass takes the text before the first space and then drops it along with
                    // that space; `read &=` stays false once any piece fails.
                    for (i = 0; i <= n - 1; i++)
                    {
                        read &= int.TryParse(x.Substring(0, x.IndexOf(" ")), out a[i]);
                        x = x.Substring(x.IndexOf(" ") + 1);
                    }
                    // The non-short-circuit `&` still parses the last piece. An empty line has n =
                    // 0 and fails here, so it gets the hint instead of a result.
                    if (!(read & int.TryParse(x, out a[n])))
                    {
                        Console.WriteLine(" Введите целые числа через пробел");
                        continue;
                    }
                    var q = 0;
                    // Each swap of adjacent out-of-order values removes exactly one inversion, so
                    // q ends equal to the inversion count. For "2 3 1", 3 and 1 swap, then 2 and 1
                    // swap, so q = 2 and the permutation is even.
                    for (i = n; i >= 0; i--)
                    {
                        for (j = 1; j <= i; j++)
                        {
                            if (a[j] < a[j - 1])
                            {
                                // Swap without a temporary: for a[j-1]=3 and a[j]=1, a[j] becomes
                                // 4, then a[j-1] becomes 4-3=1, then a[j] becomes 4-1=3.
                                a[j] += a[j - 1];
                                a[j - 1] = a[j] - a[j - 1];
                                a[j] -= a[j - 1];
                                q += 1;
                            }
                        }
                    }

                    if (Parity(q))
                        Console.WriteLine(" Четная перестановка");
                    else
                        Console.WriteLine(" Нечетная перестановка");
                    // Waits for Enter before clearing the screen for the next prompt.
                    Console.ReadLine();
                    Console.Clear();
                }
            }
        }
    }
}
