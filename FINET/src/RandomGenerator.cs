/*
 * Draws the random integers that Utilities hands on to the network. Both bounds can come back, so
 * RandomRange(1, 2) gives 1 or 2.
 */
using System;

namespace FINET
{
    public class RandomGenerator
    {
        private Random mRandom = new Random();
        public int RandomRange(int pLow, int pHigh)
        {
            return mRandom.Next(pLow, pHigh + 1);
        }
    }
}
