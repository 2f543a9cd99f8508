/*
 * Reads a subinterval count n, then approximates the integral of 1/x over [0.5, 1.5] with left
 * rectangles, right rectangles, trapezoids and Simpson's parabolas, printing each result beside
 * its error against the exact value. One loop over the interior points builds both the shared
 * interior sum and the odd/even split that Simpson's weights need. Every rule is then formed from
 * those sums plus the endpoint values.
 */
using System;

namespace ConsoleApplication1
{
    [Microsoft.VisualBasic.CompilerServices.StandardModule]
    internal static class Module1
    {
        public static double f(double x)
        {
            return 1 / x;
        }

        [STAThread]
        public static void Main()
        {
            Console.WriteLine("Число элементарных отрезков?");
            Console.WriteLine();

            int n;
            double a, b, h;
            // Parse throws on non-numeric input, and n = 0 makes h infinite, so n is expected to
            // be a positive integer.
            n = Int32.Parse(Console.ReadLine());
            b = 3.0 / 2;
            a = 1.0 / 2;
            // Example: n = 4 gives h = 0.25 and interior points 0.75, 1.0 and 1.25.
            h = (b - a) / n;
            int i;
            double sum_interior, integral_left, integral_right,
            integral_trapezoid, integral_parabola, integral_exact, x,
            sum_parabola_odd,
            sum_parabola_even;

            sum_interior = 0;
            sum_parabola_even = 0;
            sum_parabola_odd = 0;

            for (i = 1; i <= n - 1; i++)
            {

                x = a + i * h;
                sum_interior = sum_interior + f(x);

                // With n = 4, i = 1 and i = 3 go to the odd sum (weight 4) and i = 2 to the even
                // sum (weight 2).
                if (i % 2 == 0)
                {
                    sum_parabola_even = sum_parabola_even + f(x);
                }
                else
                {
                    sum_parabola_odd = sum_parabola_odd + f(x);
                }
            }

            // ln(1.5) − ln(0.5) = ln 3 ≈ 1.0986.
            integral_exact = Math.Log(b) - Math.Log(a);
            integral_left = h * (sum_interior + f(a));
            integral_right = h * (sum_interior + f(b));
            integral_trapezoid = h * ((f(a) + f(b)) / 2 + sum_interior);
            // Simpson weights: interior odd i get 4, even i get 2, ends get 1. An odd n leaves the
            // last panel unpaired; it takes its own parabola through its midpoint in place of the
            // weights 2 and 1 at its ends.
            integral_parabola = h / 3 * (f(a) + f(b) + 2 * sum_parabola_even +
            4 * sum_parabola_odd);
            if (n % 2 != 0)
                integral_parabola += h / 6 * (4 * f(b - h / 2) - f(b - h) - f(b));

            Console.WriteLine();
            Console.WriteLine();
            Console.WriteLine();
            Console.WriteLine("Метод             Интеграл        Ошибка вычисления");
            // Each error is exact minus approximation; since 1/x decreases, the left sum
            // overestimates (negative error) and the right sum underestimates.
            Console.WriteLine("Прямоуг. лев.     {0:f6}           {1:E6}", integral_left,
            integral_exact -
                integral_left);
            Console.WriteLine("Прямоуг. прав.    {0:f6}           {1,14:E6}", integral_right,
            integral_exact - integral_right);
            Console.WriteLine("Трапеции          {0:f6}           {1:E6}", integral_trapezoid,
                              integral_exact - integral_trapezoid);
            Console.WriteLine("Парабол           {0:f6}           {1,14:E6}", integral_parabola,
                              integral_exact - integral_parabola);
            // Waits for Enter so the table stays visible.
            Console.ReadLine();

        }
    }
}
