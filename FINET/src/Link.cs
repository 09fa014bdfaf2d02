/*
 * Holds one weighted link. Each new link takes a unique key from a counter shared by all links and
 * a random starting weight.
 */
namespace FINET
{
    public class Link 
    {
        private int mLinkKey;
        private double mWeight;
        private static int lID = 0;
        private static double mPreviousRandomDouble = 0;
        public Link()
        {
            mLinkKey = lID++;
            // The weight is a fraction below 1 in size, with a random sign.
            mWeight = Utilities.GetRandomDouble(0, 500, true);
            mPreviousRandomDouble = mWeight;
        }
        public int GetKey
        {
            get
            {
                return mLinkKey;
            }
        }
        public double LinkWeight 
        {
            get
            {
                return mWeight;
            }
            set 
            {
                mWeight = value;
            }
        }
    }
}
