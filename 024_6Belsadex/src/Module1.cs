using System;
using Microsoft.VisualBasic.CompilerServices;

namespace Задача_6.Belsadex
{
    [StandardModule]
    sealed class Module1
    {
        /// <summary>
        /// Divides by s and by s*r, so s = 0 or r = 0 gives NaN; both must be nonzero.
        /// </summary>
        public static double f(double s, double r)
        {
            return Math.Exp(-0.0076 * Math.Pow(s, 2)) * 
                   Math.Sin(2.67 * s - 0.00004 * Math.Pow(s, 3)) * 
                   Math.Sin(s * r) / s / (s * r);
        }

        public static double g(double s, double r)
        {
            // Exact equality test: only s of exactly 1e-10 takes the single-term path. Main's panels
            // end at s = 0.2000000001, so each call gets both ends of its panel, the last one's lower
            // end being 1e-10.
            if (s == 1e-10)
            {
                return f(s, r);
            }

            return f(s - 0.2, r) + f(s, r);
        }

        [STAThread]
        public static void Main()
        {
            double step;
            double r1;
            double r2;
            double step_s;

            double S;
            // At s near 30 the damping factor is exp(-0.0076*900) = exp(-6.84).
            S = 30.0000000001;


            r1 = 3.0;
            r2 = 2.2;
            step = 0.05;
            step_s = 0.2;
            Console.WriteLine("Шаг интегрирования по s:   {0:F2}", step_s);
            Console.WriteLine();
            Console.WriteLine("     r            P(r)   ");
            Console.WriteLine("--------------------------------");

            double Pr;

            // r grows by repeated addition of 0.05, so each r carries accumulated rounding.
            for (double r = r2; r <= r1; r += step)
            {
                // Trapezoid rule over s from 1e-10 to S: 150 panels of step_s, s = S down to
                // 0.2000000001, each g giving the pair of ends of one panel.
                Pr = 0;
                for (double s = S; s > step_s; s -= step_s)
                    Pr += step_s / 2 * g(s, r);

                Console.WriteLine(" {0} ,   {1}  ", r, Pr);
            }

            Console.ReadLine();
        }
    }
}
