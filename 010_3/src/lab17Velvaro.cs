/*
 * Prints, for each of three vibrational wavenumbers, a table of the vibrational partition function
 * Fv and the mean vibrational energy for temperatures from 100 to 2000 K. Each row sums Boltzmann
 * factors over levels v until one falls below 1e-6, then divides the energy-weighted sum by Fv.
 */
using System;

namespace Задание_3
{
    internal static class Module1
    {
        [STAThread]
        public static void Main()
        {
            double partitionSum, term, step, meanEnergy, energySum;
            double[] frequencies = new double[3];
            frequencies[0] = 10.0;
            frequencies[1] = 100.0;
            frequencies[2] = 1000.0;
            double temperature, maxTemperature;
            double minTemperature = 100.0;
            maxTemperature = 2000.0;
            step = 100.0;
            term = 0.0;
            partitionSum = 0.0;
            energySum = 0.0;
            int level = 0;
            int frequencyIndex = 0;
            do
            {
                Console.WriteLine();
                Console.WriteLine("Т      |             Fv          |    <Ev>/h (см-1)");
                Console.WriteLine("_ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _");
                // The bound is inclusive: (2000-100)/100 = 19, so stepIndex runs 0 to 19 and gives
                // 20 rows.
                for (int stepIndex = 0; stepIndex <= Math.Round((maxTemperature - minTemperature) / step); stepIndex++)
                {
                    temperature = minTemperature + stepIndex * step;
                    level = 0;
                    partitionSum = 0.0;
                    energySum = 0.0;
                    // Runs at least once, and the first term below 1e-6 is still added before the
                    // loop stops. Example: at 1000 cm-1 and 100 K the exponent is about -7.19 for
                    // level 0 and -35.95 for level 1, so two levels are summed.
                    do
                    {
                        // 1.986e-16 = h*c (erg*cm), 1.381e-16 = k (erg/K)
                        term = Math.Exp((-level - 0.5) * 1.986e-16 * frequencies[frequencyIndex] / 1.381e-16 / temperature);
                        partitionSum += term;
                        energySum += (level + 0.5) * 1.986e-16 * frequencies[frequencyIndex]
                                    * Math.Exp((-level - 0.5) * 1.986e-16 * frequencies[frequencyIndex] / 1.381e-16 / temperature);
                        level++;
                    } while (term >= 1e-06);
                    meanEnergy = energySum / partitionSum;
                    // Dividing by h*c turns the mean energy from erg back into cm-1.
                    Console.WriteLine(" {0,-4}  |       {1,-9:F4}            | {2:E}", temperature, partitionSum, meanEnergy / 1.986e-16);
                }
                // Waits for Enter before the next frequency's table.
                Console.ReadLine();
                frequencyIndex++;
            } while (frequencyIndex <= 2);
            Console.ReadLine();
            Console.Clear();
        }
    }
}
