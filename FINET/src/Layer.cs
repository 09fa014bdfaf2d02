/*
 * Numbers a layer and holds its node list, which the network may replace with a list it also keeps
 * elsewhere.
 */
namespace FINET
{
    public class Layer
    {
        private int mLayerNumber;
        private System.Collections.ArrayList mNodeList = new System.Collections.ArrayList();
        public Layer(int lLayerNumber)
        {
            mLayerNumber = lLayerNumber;
        }
        public System.Collections.ArrayList NodeList
        {
            get
            {
                return mNodeList;
            }
            set
            {
                mNodeList = value;
            }
        }
    }      
}
