/*
 * Reads a count and then one line of that many semicolon-separated integers from input.txt, echoes
 * them, sorts them ascending with a bubble sort and prints the result, each value followed by a
 * comma.
 */
using System;
using System.IO;
namespace ConsoleApplication1
{
	sealed class Module1
	{
		[STAThread]
		public static void Main()
		{
            int n, i, j, temp;
            int[] array;
            StreamReader SR = new StreamReader("input.txt");
            string str;
            n = int.Parse(SR.ReadLine());
            array = new int[n];
            str = SR.ReadLine();
            for (i = 0; i <= n - 2; i++)
                {
                array[i] = int.Parse(str.Substring(0, str.IndexOf(";")));
                Console.Write("{0},", array[i]);
                str = str.Substring(str.IndexOf(";") + 1);
            }
            // The last value has no trailing semicolon, so it is parsed whole; with n of 1 the
            // loop above is skipped and the entire line is that value.
            array[n - 1] = int.Parse(str);
            Console.WriteLine("{0},", array[n - 1]);
            for (i = 0; i <= n - 2; i++)
                {
                // Each pass moves the largest unsorted value to the end, so n-1 passes sort the
                // array, for example 3;1;2 becomes 1,2,3.
                for (j = 1; j <= n - 1; j++)
                    if (array[j] < array[j - 1])
                        {
                        temp = array[j];
                        array[j] = array[j - 1];
                        array[j - 1] = temp;
                    }
            }
            for (i = 0; i <= n - 1; i++)
                Console.Write("{0},", array[i]);
            SR.Close();
            Console.ReadLine();
        }
	}
}
