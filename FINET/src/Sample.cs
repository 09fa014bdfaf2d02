/*
 * Holds one training sample: input values for the input nodes, one target value per output node,
 * the class index and description, and optional description texts. The array sizes come from the
 * static totals at construction time, and network creation sets those totals. Samples must
 * therefore be built after the network, and they keep their sizes if the totals change later.
 * Bit-pattern constructors turn a string such as "10110" into input values and a one-hot target
 * list. The Compress and Expand methods convert the arrays to and from "/"-separated text.
 */
using System;

namespace FINET
{
    public class Sample
    {
        private double[] mInputValueList;
        private double[] mOutputTargetValueList;
        private int mSampleKey;
        /// <summary>
        /// Shared by all samples; each constructor takes the next value as that sample's key.
        /// </summary>
        private static int nID = 0;
        private string mInputBitPattern = "";
        private int mOutputTargetIndex = -1;
        private string mOutputTargetDescription = "";
        private string mSampleDescription1 = "";
        private string mSampleDescription2 = "";
        private string mSampleDescription3 = "";
        /// <summary>
        /// These are public and static, so every sample reads the same totals; network creation
        /// writes them through the TotalInputNodes and TotalOutputNodes properties.
        /// </summary>
        public static int mTotalInputNodes = 0;
        public static int mTotalOutputNodes = 0;
        private int mModValue = 0;
        public Sample(string pOutputTargetDescription, int pOutputTargetIndex, string pInputBitPattern)
        {
            mSampleKey = nID++;
            mInputBitPattern = pInputBitPattern;
            // New arrays start all zero, and they stay that way if SetBitPatternInputOutputs
            // rejects the pattern's length.
            mInputValueList = new double[mTotalInputNodes];
            mOutputTargetValueList = new double[mTotalOutputNodes];
            mOutputTargetDescription = pOutputTargetDescription;
            mOutputTargetIndex = pOutputTargetIndex;
            SetBitPatternInputOutputs();
        } // CONSTRUCTOR
        public Sample(string pSampleDescription1, string pSampleDescription2, string pSampleDescription3, 
                  string pOutputTargetDescription, int pOutputTargetIndex, string pInputBitPattern)
        {
            mSampleKey = nID++;
            mInputBitPattern = pInputBitPattern;
            mInputValueList = new double[mTotalInputNodes];
            mOutputTargetValueList = new double[mTotalOutputNodes];
            mOutputTargetDescription = pOutputTargetDescription;
            mOutputTargetIndex = pOutputTargetIndex;
            mSampleDescription1 = pSampleDescription1;
            mSampleDescription2 = pSampleDescription2;
            mSampleDescription3 = pSampleDescription3;
            SetBitPatternInputOutputs();
        } //CONSTRUCTOR
        /// <summary>
        /// Fills every input with pDefaultInputValue and every target with
        /// pDefaultOutputTargetValue, then sets the target at pOutputTargetIndex to 1. For example,
        /// a default of 0.1 and index 1 with three outputs give targets 0.1, 1, 0.1. No bit pattern
        /// is stored.
        /// </summary>
        public Sample(string pOutputTargetDescription, int pOutputTargetIndex, double pDefaultInputValue, double pDefaultOutputTargetValue)
        {
            mSampleKey = nID++;
            mInputValueList = new double[mTotalInputNodes];
            mOutputTargetValueList = new double[mTotalOutputNodes];
            mOutputTargetDescription = pOutputTargetDescription;
            mOutputTargetIndex = pOutputTargetIndex;
            for (int a = 0; a < mTotalInputNodes; a++)
            {
                mInputValueList[a] = pDefaultInputValue;
            }
            for (int b = 0; b < mTotalOutputNodes; b++)
            {
                mOutputTargetValueList[b] = pDefaultOutputTargetValue;
            }
            // An index outside 0 to TotalOutputNodes − 1 throws IndexOutOfRangeException.
            mOutputTargetValueList[mOutputTargetIndex] = 1;
        } //CONSTRUCTOR
        /// <summary>
        /// Acts only when the pattern has exactly one character per input node; otherwise inputs
        /// and targets stay zero and the target index is not applied. Each "0" or "1" becomes that
        /// number and any other character becomes 0, so with five inputs "10x01" gives 1, 0, 0, 0,
        /// 1. The targets become one-hot, so index 2 of four outputs gives 0, 0, 1, 0.
        /// </summary>
        private void SetBitPatternInputOutputs()
        {
            string aS = "0";
            if (mInputBitPattern.Length == mTotalInputNodes)
            {
                for (int b = 0; b < mTotalInputNodes; b++)
                {
                    aS = mInputBitPattern.Substring(b, 1);
                    if (aS == "0" || aS == "1")
                    {
                        mInputValueList[b] = double.Parse(mInputBitPattern.Substring(b,1));
                    }
                    else
                    { // TREAT AS A ZERO IF OUT OF RANGE
                        mInputValueList[b] = 0;
                    }
                }
                for (int c = 0; c < mTotalOutputNodes; c++)
                {
                    mOutputTargetValueList[c] = 0;
                }
                // An out-of-range target index throws IndexOutOfRangeException here.
                mOutputTargetValueList[mOutputTargetIndex] = 1;
            }
        }
        public double GetInputValue(int pIndex)
        {
            return(mInputValueList[pIndex]);
        }
        public void SetInputValue(int pIndex, double pValue)
        {
            mInputValueList[pIndex] = pValue;
        }
        public double GetOutputTargetValue(int pIndex)
        {
            return (mOutputTargetValueList[pIndex]);
        }
        public void SetOutputTargetValue(int pIndex, double pValue)
        {
            mOutputTargetValueList[pIndex]= pValue;
        }
        public int OutputTargetIndex
        {
            get
            {
                return(mOutputTargetIndex);
            }
            set
            {
                mOutputTargetIndex = value;
            }
        }
        public string OutputTargetDescription
        {
            get
            {
                return (mOutputTargetDescription);
            }
            set
            {
                mOutputTargetDescription = value;
            }
        }
        public string SampleDescription1
        {
            get
            {
                return (mSampleDescription1);
            }
            set
            {
                mSampleDescription1 = value;
            }
        }
        public string SampleDescription2
        {
            get
            {
                return(mSampleDescription2);
            }
            set
            {
                mSampleDescription2 = value;
            }
        }
        public string SampleDescription3
        {
            get
            {
                return(mSampleDescription3);
            }
            set
            {
                mSampleDescription3 = value;
            }
        }
        public int GetKey
        {
            get
            {
                return (mSampleKey);
            }
        }
        public static int TotalInputNodes
        {
            get
            {
                return (mTotalInputNodes);
            }
            set
            {
                mTotalInputNodes = value;
            }
        }
        public static int TotalOutputNodes
        {
            get
            {
                return (mTotalOutputNodes);
            }
            set
            {
                mTotalOutputNodes = value;
            }
        }
        public string InputBitPattern
        {
            get
            {
                return (mInputBitPattern);
            }
            set
            {
                mInputBitPattern = value;
            }
        }
        /// <summary>
        /// Reads and writes the shared counter, not this sample's key. The getter returns the key
        /// the next sample will receive, and the setter changes it for all later samples.
        /// </summary>
        public int SampleID
        {
            get
            {
                return(nID);
            }
            set
            {
                nID = value;
            }
        }
        /// <summary>
        /// Each value is followed by "/", so inputs 1, 0, 1 give "1/0/1/". The conversion to text
        /// uses the current culture.
        /// </summary>
        public string CompressInputValueList()
        {
            string aCompressedString = "";
            for (int a = 0; a < mInputValueList.Length; a++)
            {
                aCompressedString = aCompressedString + (mInputValueList[a].ToString()) + "/";
            }
            return(aCompressedString);
        }
        /// <summary>
        /// Parses one "/"-terminated field per array slot with double.Parse in the current culture.
        /// A missing slash makes Substring throw, and extra fields are ignored.
        /// </summary>
        public void ExpandInputValueList(string pInputValueList)
        {
            string aFieldString = "";
            int aStartIndex = -1;
            int aEndIndex = 0;
            for (int a = 0; a < mInputValueList.Length; a++)
            {
                aStartIndex++;
                aEndIndex = pInputValueList.IndexOf("/", aStartIndex);
                aFieldString = pInputValueList.Substring(aStartIndex, aEndIndex - aStartIndex);
                aStartIndex = aEndIndex;
                mInputValueList[a] = double.Parse(aFieldString);
            }
        }        
        public string CompressOutputTargetValueList()
        {
            string aCompressedString = "";
            for (int a = 0; a < mOutputTargetValueList.Length; a++)
            {
                aCompressedString = aCompressedString + (mOutputTargetValueList[a].ToString()) + "/";
            }
            return(aCompressedString);
        } // CompressOutputTargetValueList
        /// <summary>
        /// A sample is shown as its class description.
        /// </summary>
        public override string ToString()
        {
            return(OutputTargetDescription);
        } // ToString
        /// <summary>
        /// Uses the same field scheme as ExpandInputValueList, with one field per output target.
        /// </summary>
        public void ExpandOutputTargetValueList(string pOutputTargetValueList)
        {
            string aFieldString = "";
            int aStartIndex = -1;
            int aEndIndex = 0;
            for (int a = 0; a < mOutputTargetValueList.Length; a++)
            {
                aStartIndex++;
                aEndIndex = pOutputTargetValueList.IndexOf("/", aStartIndex);
                aFieldString = pOutputTargetValueList.Substring(aStartIndex, aEndIndex - aStartIndex);
                aStartIndex = aEndIndex;
                mOutputTargetValueList[a] = double.Parse(aFieldString);
            }
        } // ExpandOutputTargetValueList
        public int ModValue
        {
            get
            {
                return(mModValue);
            }
            set
            {
                mModValue = value;
            }
        } //ModValue
    }    
}
