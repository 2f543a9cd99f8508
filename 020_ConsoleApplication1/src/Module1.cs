/*
 * Prints a table for one fixed frequency: for each temperature from 100 to 2000 in steps of 100,
 * it shows a sum of exponential level weights and the weight-averaged level energy.
 */
namespace ConsoleApplication1
{
    using System;

    internal static class Module1
    {
        [STAThread]
        public static void Main()
        {
            double tStart = 100.0;
            double tEnd = 2000.0;
            double tStep = 100.0;
            double frequency = 100.0;
            Console.WriteLine("Частота колебания:     {0}", frequency);
            Console.WriteLine();
            Console.WriteLine("T    |        Fv   |        (Ev)/h  (см-1)");
            Console.WriteLine("-----------------------------------------");
            // Rounding (2000 - 100) / 100 gives 19, and the inclusive bound gives 20 rows.
            for (int i = 0; i <= Math.Round((tEnd - tStart) / tStep); i++)
            {
                double temperature = tStart + i * tStep;
                double level = 0.0;
                double energySum = 0.0;
                double partitionSum = 0.0;
                do
                {
                    energySum += (level + 0.5) * 1.986E-16 * frequency * Math.Exp(-(level + 0.5) * 1.986E-16 * frequency / 1.381E-16 / temperature);
                    partitionSum += Math.Exp(-(level + 0.5) * 1.986E-16 * frequency / 1.381E-16 / temperature);
                    level++;
                }
                while (Math.Exp(-(level + 0.5) * 1.986E-16 * frequency / 1.381E-16 / temperature) > 1E-06);
                double meanEnergy = energySum / partitionSum;
                // Dividing by 1.986E-16 removes that factor from the mean energy.
                Console.WriteLine("{0,4}   |    {1,8:F4}  |   {2:E}", temperature, partitionSum, meanEnergy / 1.986E-16);
            }
            Console.ReadLine();
        }
    }
}
