/*
 * Supplies the network's random numbers: random starting weights for links and random sample
 * indexes for training, both drawn from one shared RandomGenerator. A fixed history array can be
 * zeroed or printed, and two small arithmetic helpers are instance methods.
 */
using System;

namespace FINET
{
    public class Utilities
    {
        private static int[] History = new int[5000];
        private static RandomGenerator R = new RandomGenerator();
        public Utilities()
        {
            for (int a = 0; a < 10; a++)
            {
                History[a] = 0;
            }
        } // CONSTRUCTOR
        public double Maximum(double a, double b)
        {
            if (a > b)
            {
                return a;
            }
            else
            {
                return b;
            }
        }
        public double Square(double i)
        {
            return(i * i);
        }
        /// <summary>
        /// Draws an integer with RandomRange(pLow, pHigh) and divides it by 10 at least once,
        /// repeating until it is below 1. So 347 becomes 34.7, then 3.47, then 0.347; 5 becomes
        /// 0.5; 10 becomes 0.1; and 0 stays 0. When pNegativeValue is true, a second draw equal to
        /// 1 flips the sign.
        /// </summary>
        public static double GetRandomDouble(int pLow, int pHigh, bool pNegativeValue)
        {
            // GENERATE A DOUBLE BETWEEN 0 AND 1
            double aD = 0;
            int aI = 0;
            aI = R.RandomRange(pLow, pHigh);
            aD = double.Parse(aI.ToString());
            // SCALE TO A FRACTION
            do
            {
                aD = aD / 10;
            } 
               while(aD >= 1);
            if (pNegativeValue)
            { 
                // FORCE THE VALUE TO BE NEGATIVE 50% OF THE TIME
                aI = R.RandomRange(1, 2);
                if (aI == 1)
                {
                    aD = aD * -1;
                }
            }
            return(aD);
        }
        /// <summary>
        /// Returns 0 at once when both bounds are 0. Otherwise it redraws until the value differs
        /// from pPrevious, which keeps training from picking the same sample twice in a row. A
        /// negative pLow also lets a second draw negate the result.
        /// </summary>
        public static int GetRandomInt(int pPrevious, int pLow, int pHigh)
        {
            int aI = 0;
            if (pLow == 0 && pHigh == 0)
            {
                return(0);
            }
            do
            {
                 aI  = R.RandomRange(pLow, pHigh);
                // IF LOW IS NEGATIVE, NEGATE SOME PERCENTAGE OF THE RESULTS
                if (pLow < 0)
                {
                    // FORCE THE VALUE TO BE NEGATIVE 50% OF THE TIME
                    int aCoin = R.RandomRange(1, 2);
                    if (aCoin == 1)
                    {
                        aI = aI * -1;
                    }
                }
            }
             while (aI == pPrevious);
            return(aI);
        }
        /// <summary>
        /// "Clear" zeroes as many entries as the argument has characters, which is the first five.
        /// "Print" writes entries 0 to 9 as "index: value". Any other string does nothing.
        /// </summary>
        public static void RandomHistory(string p)
        {
            if (p == "Clear")
            {
                for (int a = 0; a < p.Length; a++)
                {
                    History[a] = 0;
                } 
            }
            else
            {
                if (p == "Print")
                {
                    for (int b = 0; b < 10; b++)
                    {
                        System.Console.Write(b.ToString());
                        System.Console.Write(": ");
                        System.Console.WriteLine(History[b].ToString());
                    } // FOR EACH NUMBER
                } // IF PRINTING
            } // IF NOT CLEARING
        } // Random History
    } //Utilties
}
