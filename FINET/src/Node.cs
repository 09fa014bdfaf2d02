/*
 * Represents one node: its layer, type, current value, target and error signal, and the links that
 * feed it. The forward pass reads and writes NodeValue, and backpropagation writes OutputError and
 * the link weights. Link weights round-trip through a "/"-separated text form, produced by
 * CompressLinkWeightList and read back by ExpandLinkWeightList.
 */
using System;

namespace FINET
{
    public class Node 
    {
        /// <summary>
        /// Keys come from this shared counter. Network creation resets it to 0, so keys are unique
        /// only within one network.
        /// </summary>
        public static int nID = 0;
        /// <summary>
        /// Every constructed node is appended here, across all networks, because resetting nID does
        /// not clear this list.
        /// </summary>
        public static System.Collections.ArrayList CompleteNodeList = new System.Collections.ArrayList();
        private int mNodeLayer;
        private double mNodeValue;
        private int mNodeType;
        private int mNodeKey;
        private double mTargetValue;
        private string mTargetDescription = "";
        private double mOutputError = 0;  // USED FOR BACK PROPAGATION
        private double mActivation = 0;
        public System.Collections.ArrayList mLinkList = new System.Collections.ArrayList();
        public Node(int pNodeLayer, int pNodeType, int pLinks)
        {
            mNodeKey = nID++;
            mNodeLayer = pNodeLayer;
            mNodeType = pNodeType;
            mNodeValue = 0;
            mOutputError = 0;
            CompleteNodeList.Add(this);
            for (int a = 0; a < pLinks; a++)
            {
               // Each link starts with its own random weight.
               mLinkList.Add(new Link());
            }           
        } // CONSTRUCTOR
        /// <summary>
        /// Each weight is followed by "/", so weights 0.25 and -0.4 give "0.25/-0.4/". Written with
        /// the invariant culture, as ToDouble reads it.
        /// </summary>
        public string CompressLinkWeightList()
        {
            string aCompressedString = "";
            Link aLink;
            for (int b = 0; b < mLinkList.Count; b++)
            {
                aLink = (Link)mLinkList[b];
                aCompressedString = aCompressedString + aLink.LinkWeight.ToString(System.Globalization.CultureInfo.InvariantCulture) + "/";
            }
            return(aCompressedString);
        } // CompressLinkWeightList
        /// <summary>
        /// Reads one "/"-terminated field per existing link, in link order. Extra fields are
        /// ignored, and an empty string leaves the random weights in place. Fewer fields than links
        /// make IndexOf return -1, and Substring then throws.
        /// </summary>
        public void ExpandLinkWeightList(string pLinkWeightList)
        {
            Link aLink;
            string aFieldString = "";
            int aStartIndex = -1;
            int aEndIndex = 0;
            if (pLinkWeightList.Length > 0)
            {
                for (int a = 0; a < mLinkList.Count; a++)
                {
                    aLink = (Link)mLinkList[a];
                    aStartIndex++;
                    aEndIndex = pLinkWeightList.IndexOf("/", aStartIndex);
                    aFieldString = pLinkWeightList.Substring(aStartIndex, aEndIndex - aStartIndex);
                    aStartIndex = aEndIndex;
                    aLink.LinkWeight = ToDouble(aFieldString);
                } // FOR EACH FIELD
            } // ANYTHING TO EXPAND
        }
        /// <summary>
        /// Parses with the invariant culture, so a period is always the decimal separator. A null
        /// value throws ArgumentNullException.
        /// </summary>
        public double ToDouble(object value)
        {
            if (value == null)
            {
                throw new ArgumentNullException("value");
            }
            return Convert.ToDouble(value, System.Globalization.CultureInfo.InvariantCulture);
        }
        public double OutputError
        {
            get
            {
                return mOutputError;
            }
            set
            {
                mOutputError = value;
            }
        }
        public double Activation
        {
            get
            {
                return mActivation;
            }
            set
            {
                mActivation = value;
            }
        }
        public double NodeValue 
        {
            get
            {
                return mNodeValue;
            }
            set 
            {
                mNodeValue = value;
            }
        }
        public double TargetValue 
        {
            get
            {
                return mTargetValue;
            }
            set 
            {
                mTargetValue = value;
            }
        }
        public string TargetDescription
        {
            get
            {
                return mTargetDescription;
            }
            set 
            {
                mTargetDescription = value;
            }
        }
        public int NodeLayer 
        {
            get
            {
                return mNodeLayer;
            }
            set 
            {
                mNodeLayer = value;
            }
        }
        public int NodeType 
        {
            get
            {
                return mNodeType;
            }
            set 
            {
                mNodeType = value;
            }
        }
        public int NodeKey 
        {
            get
            {
                return mNodeKey;
            }
            set 
            {
                mNodeKey = value;
            }
        }
        public System.Collections.ArrayList LinkList 
        {
            get
            {
                return mLinkList;
            }
        }
    }      
}
