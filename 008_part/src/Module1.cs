/*
 * Reads lines from the console until input ends and gives each line one verdict on its round
 * brackets: the counts of "(" and ")" differ, there are no brackets, the order is wrong, or the
 * placement is correct. Amount counts a character by cutting the string just past each hit.
 * Position returns the next hit's index and cuts the caller's string through ref, so repeated
 * calls walk a string from left to right. Main walks two variables over the same line, one for
 * each bracket kind, and after every verdict waits for Enter and calls text.
 */
using Microsoft.VisualBasic.CompilerServices;
using System;

namespace Скобки
{
    /// <summary>
    /// StandardModule makes this a Visual Basic module, whose shared members Visual Basic code can
    /// call without naming the class.
    /// </summary>
    [StandardModule]
    sealed class Module1
    {
        /// <summary>
        /// Runs after each verdict, so the next line is typed on a cleared screen under the same
        /// heading that Main prints once at start.
        /// </summary>
        public static void text()
        {
            Console.Clear();
            Console.WriteLine("Эта программа проверяет правильность");
            Console.WriteLine("расположения круглых скобок в выражении");
        }

        // Подсчет количества сиволов "character" в строке "line"
        public static int Amount(string line, string character)
        {
            int counter = 0;
            // The loop ends when no occurrence is left, so an empty line or one without the
            // character gives 0.
            while (line.IndexOf(character) != -1)
            {
                counter++;
                // Cutting just past the found character makes the next IndexOf find the following
                // occurrence; for "a(b(" and "(" the string becomes "b(" and then "", and counter
                // ends at 2.
                line = line.Substring(line.IndexOf(character) + 1);
            }
            return counter;
        }

        // Возвращает индекс первого вхождения символа "character", после чего обрезает строку
        public static int Position(ref string line, string character)
        {
            int index = line.IndexOf(character);
            // If the character is absent, index is -1 and Substring(0) leaves line unchanged; Main
            // calls this only as many times as the bracket occurs, so there every call finds one.
            line = line.Substring(index + 1);
            return index;
        }

        [STAThread]
        public static void Main()
        {
            Console.WriteLine("Эта программа проверяет правильность");
            Console.WriteLine("расположения круглых скобок в выражении");
            while (true)
            {
                string line = Console.ReadLine();
                // ReadLine returns null once input ends, and that is the only way out of the loop.
                if (line == null)
                    return;
                // A second variable is needed because Position shortens the string it is handed:
                // line is cut along each "(" and line1 along each ")", independently of each
                // other.
                string line1 = line;
                if (Amount(line, "(") != Amount(line1, ")"))
                {
                    Console.WriteLine(" Различное количество скобок");
                    Console.WriteLine("Нажмите Enter чтобы продолжить работу");
                    Console.ReadLine();
                    text();
                }
                else
                {
                    if (Amount(line, "(") == 0 & Amount(line1, ")") == 0)
                    {
                        Console.WriteLine(" В строке нет скобок");
                        Console.WriteLine("Нажмите Enter чтобы продолжить работу");
                        Console.ReadLine();
                        text();
                    }
                    else
                    {
                        if (Amount(line, "(") == Amount(line1, ")"))
                        {
                            int bracket_count = Amount(line, "(");
                            bool correct = true;
                            int open = 0, close = 0;
                            // Runs once per bracket pair, since the counts of "(" and ")" are
                            // equal on this path.
                            for (int i = 1; i <= bracket_count; i++)
                            {
                                // Each offset counts from just after the previous bracket of the
                                // same kind, so offsets + 1 summed give the k-th bracket's position
                                // in the whole line, plus one.
                                open += Position(ref line, "(") + 1;
                                close += Position(ref line1, ")") + 1;
                                // With equal counts the line is correct exactly when every k-th
                                // "(" stands before the k-th ")"; for "())(" the first pair gives
                                // open 1 and close 2, the second gives open 4 and close 3, so
                                // correct becomes false.
                                if (open > close)
                                    correct = false;
                            }
                            if (!correct)
                            {
                                Console.WriteLine(" Неправильное расположение скобок");
                                Console.WriteLine("Нажмите Enter чтобы продолжить работу");
                                Console.ReadLine();
                                text();
                            }
                            else
                            {
                                Console.WriteLine(" Расположение скобок корректно");
                                Console.WriteLine("Нажмите Enter чтобы продолжить работу");
                                Console.ReadLine();
                                text();
                            }
                        }
                    }
                }
            }
        }
    }
}
