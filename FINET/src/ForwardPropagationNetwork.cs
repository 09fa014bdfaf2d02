/*
 * Builds the same kind of layered network as the backpropagation class, runs samples forward
 * through it and reports each sample's expected and predicted class, with no registration check
 * and no weight updates. Both constructors call ForwardPropagationNetwork_Create to fill the
 * inherited layer list. The XML constructor then overwrites node types and weights from saved
 * rows. Train and RunSamplesAsInput load a sample into the input nodes and then call
 * ForwardPropagateInputPattern, which sets each later node's value from the layer below. The
 * network must be built before any samples, because building it sets the shared sample sizes.
 */
using System;
using System.Data;

namespace FINET
{
    public sealed class ForwardPropagationNetwork : Network 
    {
        public ForwardPropagationNetwork(int pTotalInputNodes, int pTotalHiddenLayers, int pTotalHiddenNodesPerLayer
                                                     , int pTotalOutputNodes, double pBiasValue) 
        {
            ForwardPropagationNetwork_Create(pTotalInputNodes, pTotalHiddenLayers, pTotalHiddenNodesPerLayer,
                                          pTotalOutputNodes, pBiasValue);
        }
        /// <summary>
        /// Reads the saved table using the columns from SetDataColumnNames. The sizes come from
        /// named columns of row 0. Node rows are also read from row 0 onward, so row 0 supplies
        /// both the sizes and the first input node's type and weights. The file needs at least one
        /// row per node, or indexing past the last row throws.
        /// </summary>
        public ForwardPropagationNetwork(string XMLFileName) 
        {
            int aNodeIndex = 0;
            // GET THE DATA
            Layer aLayer;
            System.Collections.ArrayList aNodeList = new System.Collections.ArrayList();
            Node aNode;
            DataRow aRow;
            DataTable aTable = new DataTable(mNetworkTableName);
            DataColumn[] aColumnList;
            aColumnList = SetDataColumnNames(mNetworkTableName);
            aTable.Columns.AddRange(aColumnList);
            DataSet aSet = new DataSet(mNetworkTableName);
            aSet.Tables.Add(aTable);
            aSet.ReadXml(XMLFileName);
            aRow = aTable.Rows[0];
            // Each size column is parsed in the current culture, and an empty value throws
            // FormatException.
            int aTotalInputNodes = int.Parse(aRow["TotalInputNodes"].ToString());
            int aTotalHiddenLayers = int.Parse(aRow["TotalHiddenLayers"].ToString());
            int aTotalHiddenNodesPerLayer = int.Parse(aRow["TotalHiddenNodesPerLayer"].ToString());
            int aTotalOutputNodes = int.Parse(aRow["TotalOutputNodes"].ToString());
            double aBiasValue = double.Parse(aRow["BiasValue"].ToString());
            // UPDATE THE NETWORK
            ForwardPropagationNetwork_Create(aTotalInputNodes, aTotalHiddenLayers, aTotalHiddenNodesPerLayer, 
                                          aTotalOutputNodes, aBiasValue);
            // The network is built first so that the node lists exist. The loop then walks layers
            // and nodes in build order and replaces each node's random weights with the saved
            // ones.
            for (int a = 0; a < mLayerList.Count; a++)
            {
                aLayer = (Layer)mLayerList[a];
                aNodeList = aLayer.NodeList;
                for (int b = 0; b < aNodeList.Count; b++)
                {
                    aNode = (Node)aNodeList[b];
                    aRow = aTable.Rows[aNodeIndex++];
                    aNode.NodeType = int.Parse(aRow["NodeType"].ToString());
                    aNode.ExpandLinkWeightList(aRow["NodeLinkList"].ToString());
                } // FOR EACH NODE IN A LAYER
            } // FOR EACH LAYER
        } // CONSTRUCTOR
        /// <summary>
        /// Stores the sizes, resets node keys and the shared sample sizes, then appends an input
        /// layer of link-free nodes, the hidden layers and an output layer to mLayerList. Layer 0
        /// and the last layer use mInputNodeList and mOutputNodeList themselves as their node
        /// lists. First hidden layer nodes get one link per input node; later hidden nodes and
        /// output nodes get one link per hidden node. For example, 25 inputs with hidden layers of
        /// 10 give 25, 10 and 10 links.
        /// </summary>
        public void ForwardPropagationNetwork_Create(int pTotalInputNodes, int pTotalHiddenLayers, int pTotalHiddenNodesPerLayer,
                                                     int pTotalOutputNodes, double pBiasValue)
        {
            System.Collections.ArrayList aNodeList = new System.Collections.ArrayList();
            bool aInputLink = true;
            int aB = 0;
            int aTotalLinks = 0;
            mTotalInputNodes = pTotalInputNodes;
            mTotalOutputNodes = pTotalOutputNodes;
            mTotalHiddenLayers = pTotalHiddenLayers;
            mTotalHiddenNodesPerLayer = pTotalHiddenNodesPerLayer;
            mBiasValue = pBiasValue;
            Node.nID = 0;
            Sample.TotalInputNodes = mTotalInputNodes;
            Sample.TotalOutputNodes = mTotalOutputNodes;
            // BUILD INPUT LAYER
            for (int i = 0; i < mTotalInputNodes; i++)
            {
                 mInputNodeList.Add(new Node(aB, INPUT_NODE_TYPE, 0));
            }
            mLayerList.Add(new Layer(aB));
            ((Layer)mLayerList[aB]).NodeList = mInputNodeList;
            aB++;
            // BUILD HIDDEN LAYERS
            for (int a = 0; a < mTotalHiddenLayers; a++)
            {
                mLayerList.Add(new Layer(aB));
                aNodeList = ((Layer)mLayerList[aB]).NodeList;
                for (int b = 0; b < mTotalHiddenNodesPerLayer; b++)
                {
                    if (aInputLink)
                    {
                        aTotalLinks = mTotalInputNodes;
                    }
                    else
                    {
                        aTotalLinks = mTotalHiddenNodesPerLayer;
                    }
                    aNodeList.Add(new Node(aB, LAYER_NODE_TYPE, aTotalLinks));
                }
                aInputLink = false;
                ((Layer)mLayerList[aB]).NodeList = aNodeList;
                aB++;
            }
            // BUILD OUTPUT LAYER
            mLayerList.Add(new Layer(aB));
            for (int c = 0; c < mTotalOutputNodes; c++)
            {
                 mOutputNodeList.Add(new Node(aB, OUTPUT_NODE_TYPE, mTotalHiddenNodesPerLayer));
            } // FOR EACH OUTPUT NODE
            ((Layer)mLayerList[aB]).NodeList = mOutputNodeList;
        }
        /// <summary>
        /// Each pass feeds as many randomly chosen samples as the list holds through the forward
        /// pass only, never picking the same index twice in a row, and sums their output errors in
        /// mNetworkError. The loop repeats until that sum is at or below the threshold and at least
        /// two passes have run, or until MAXIMUM_TRAINING_PASSES passes have run.
        /// </summary>
        public void Train(double pLearningRate, double pErrorThreshHold)
        {
            Node aNode;
            int aLoop = 0;
            int aTrainingSteps = -1;
            mLearningRate = pLearningRate;
            mErrorThreshHold = pErrorThreshHold;
            mNetworkError = 999;
            do 
            {
                mNetworkError = 0;
                for (int aS = 0; aS < mSampleList.Count; aS++)
                {
                    aLoop = Utilities.GetRandomInt(aLoop, 0, mSampleList.Count - 1);
                    InputOneSamplePatternToNetwork(aLoop);
                    ForwardPropagateInputPattern();
                    for (int aN = 0; aN < mOutputNodeList.Count; aN++)
                    {
                        aNode = (Node)mOutputNodeList[aN];
                        mNetworkError = mNetworkError + (0.5 * UT.Square(aNode.TargetValue - aNode.NodeValue));
                    } // FOR EACH OUTPUT NODE
                } // FOR EACH SAMPLE
                // The counter starts at -1, so the error prints after the passes where it reads 0,
                // 100, 200 and so on.
                if ((aTrainingSteps % 100) == 0)
                {
                    Console.WriteLine(mNetworkError.ToString());
                }
                aTrainingSteps++;
            }
            while (((mNetworkError > mErrorThreshHold) || (aTrainingSteps < 1)) && (aTrainingSteps < MAXIMUM_TRAINING_PASSES)); // do 
        } // Train
        /// <summary>
        /// Sets each node in layers 1 onward from the layer below, pairing link k with source node
        /// k. Each node reads as many source nodes as it has links.
        /// </summary>
        public void ForwardPropagateInputPattern()
        {
            System.Collections.ArrayList aOutputNodeList, aInputNodeList, aLinkList;
            Layer aLayer, aNextLayer;
            Node aInputNode, aOutputNode;
            Link aLink;
            double aSum = 0;
            for (int aLoopLayer = 1; aLoopLayer < mLayerList.Count; aLoopLayer++)
            {
                aLayer = (Layer)mLayerList[aLoopLayer - 1];
                aInputNodeList = aLayer.NodeList;
                aNextLayer = (Layer)mLayerList[aLoopLayer];
                aOutputNodeList = aNextLayer.NodeList;
                for (int aOutputNodeIndex = 0; aOutputNodeIndex < aOutputNodeList.Count; aOutputNodeIndex++)
                {
                    aOutputNode = (Node)aOutputNodeList[aOutputNodeIndex];
                    aLinkList = aOutputNode.LinkList;
                    aSum = 0;
                    for (int aInputNodeIndex = 0; aInputNodeIndex < aLinkList.Count; aInputNodeIndex++)
                    {
                        aInputNode = (Node)aInputNodeList[aInputNodeIndex];
                        aLink = (Link)aOutputNode.LinkList[aInputNodeIndex];
                        aSum = aSum + (aInputNode.NodeValue * aLink.LinkWeight);
                    } // FOR EACH INPUT NODE
                    // With a nonzero bias, the first node of each layer whose type matches
                    // LAYER_NODE_TYPE holds mBiasValue instead of its sum.
                    if (mBiasValue != 0 && aOutputNode.NodeType == LAYER_NODE_TYPE && aOutputNodeIndex == 0)
                    {
                    // IF BIAS ACTIVE AND NODE IS A HIDDEN NODE AND NODE IS THE FIRST HIDDEN NODE (BIAS NODE) IN THE LAYER
                        aOutputNode.NodeValue = mBiasValue;
                    }
                    else
                    { // USE SIGMOID ACTIVATION FUNCTION TO SET THE NODE'S VALUE
                        // A sum of 0 gives 0.5, and large positive or negative sums move the value
                        // toward 1 or 0.
                        aOutputNode.NodeValue = 1 / (1 +  Math.Exp(-1 * aSum)); // SIGMOID ACTIVATION FUNCTION
                    }
                } // FOR EACH OUTPUT NODE
            } // FOR EACH LAYER
        } // ForwardPropagateInputPattern 
        /// <summary>
        /// Uses each sample once, in list order. It loads the sample, prints its inputs five to a
        /// line, runs the forward pass and prints "expected/predicted". The expected part is the
        /// sample's OutputTargetDescription, and the predicted part is the TargetDescription of the
        /// output node at the index GetNetworkOutputWithHighestValue returns.
        /// </summary>
        public void RunSamplesAsInput()
        {
            Sample aSample;
            Node aNode;
            int aOutputIndex = 0;
            for (int aLoopOverSamples = 0; aLoopOverSamples < this.mSampleList.Count; aLoopOverSamples++)
            {
                InputOneSamplePatternToNetwork(aLoopOverSamples);
                // DISPLAY THE INPUT SAMPLE
                for (int aInputIndex = 0; aInputIndex < mTotalInputNodes; aInputIndex++)
                {
                    aNode = (Node)mInputNodeList[aInputIndex];
                    // A line break goes before inputs 0, 5, 10 and so on.
                    if ((aInputIndex % 5) == 0)
                    {
                        System.Console.WriteLine("");
                    }
                    System.Console.Write(aNode.NodeValue.ToString());
                } // FOR EACH INPUT NODE
                System.Console.WriteLine("");
                // FORWARD PROPAGATE AND DISPLAY OUTPUT
                ForwardPropagateInputPattern(); 
                aOutputIndex = this.GetNetworkOutputWithHighestValue();
                aSample = (Sample)this.mSampleList[aLoopOverSamples];
                string aDescription1= aSample.OutputTargetDescription;
                aNode = (Node)mOutputNodeList[aOutputIndex];
                string aDescription2 = aNode.TargetDescription;
                System.Console.Write(aDescription1);
                System.Console.Write("/");
                System.Console.Write(aDescription2);
                System.Console.WriteLine("");
            } // FOR EACH SAMPLE
        } // RunSamplesAsInput   

    }

}    
