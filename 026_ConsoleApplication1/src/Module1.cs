using Microsoft.VisualBasic.CompilerServices;
using System;

namespace ConsoleApplication1
{
    [StandardModule]
    sealed class Module1
    {
        public static double Cp(double T)
        {
            // Heat capacity at temperature T. Log(T + 1) is 0 at T = 0, so Cp(0) = 0, and Cp stays
            // below 3 for large T, for example Cp(50) ≈ 3·3.93/4.93 ≈ 2.39.
            return 3.0 * Math.Log(T + 1.0) / (1.0 + Math.Log(T + 1.0));
        }

        [STAThread]
        public static void Main()
        {
            double t = 0.0;
            double res = 0.0, tn = 0.0, h = 0.0, tmax = 300.0, h1;
            int n;
            h1 = 50.0;
            Console.WriteLine("Шаг интегрирования по t: ");
            // Parse throws on text that is not a number. A step of zero makes the inner loop never
            // end, and a negative step leaves no interior point in the sum.
            h = double.Parse(Console.ReadLine());
            Console.WriteLine();
            Console.WriteLine();
            Console.WriteLine("   T        Cp        H(t)");
            Console.WriteLine("-------------------------------------");
            // 300 / 50 gives 6, so there are 7 table rows, for T = 0, 50, ..., 300.
            // цикл
            for (n = 0; n <= Math.Round(tmax / h1); n++)
            {
                // Подсчет H(T)
                tn = t + n * h1;
                // The sum is reset on every row because each H(T) is integrated again from 0.
                res = 0.0;
                // цикл
                // Interior points only, counted by number: adding h to itself drifts past tn.
                for (int i = 1; i < Math.Round(tn / h); i++)
                    res += Cp(t + i * h);
                // Trapezoid weighting: the ends carry half weight, so with h = 50 and tn = 50,
                // res = 50·(Cp(0) + Cp(50))/2.
                res = h * ((Cp(t) + Cp(tn)) / 2.0 + res);
                // вывод
                Console.WriteLine("{0}  {1:f5}  {2:f5}", tn, Cp(tn), res);
            }

            Console.ReadLine();
        }
    }
}
