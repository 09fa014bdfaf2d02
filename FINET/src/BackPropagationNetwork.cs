/*
 * Builds a layered network of node objects, trains it by per-sample backpropagation and reports
 * each sample's expected and predicted class. Both constructors first check a registration number
 * and then call BackPropagationNetwork_Create, which fills the inherited layer list. The XML
 * constructor then overwrites node types and weights from saved rows. Training picks a random
 * sample, loads it into the input nodes, runs ForwardPropagateInputPattern to set every node value
 * and then BackPropagate to compute error signals and adjust weights, so the two must run in that
 * order on the same sample. The network must be built before any samples, because building it sets
 * the shared sample sizes.
 */
using System;
using System.Data;

namespace FINET
{
    public sealed class BackPropagationNetwork : Network 
    {
        /// <summary>
        /// Accepts pZ only when it equals the current day of the month times the month number, for
        /// example 12 on the 3rd of April. Any other value raises a RegistrationException, which is
        /// caught below. INVALID is cleared before building so that the methods guarded by it will
        /// run.
        /// </summary>
        public BackPropagationNetwork(int pZ, int pTotalInputNodes, int pTotalHiddenLayers, int pTotalHiddenNodesPerLayer
                                                     , int pTotalOutputNodes, double pBiasValue, int pNetworkType) 
        {
            try
            {
                if (pZ != (DateTime.Now.Day * DateTime.Now.Month))
                {
                    throw new RegistrationException("FINET is not registered");
                }
                else
                {
                    INVALID = false;
                    BackPropagationNetwork_Create(pTotalInputNodes, pTotalHiddenLayers, pTotalHiddenNodesPerLayer,
                                                  pTotalOutputNodes, pBiasValue, pNetworkType);
                }
            }
            catch (RegistrationException)
            {
                // Any registration failure is rethrown with this message. Exceptions raised while
                // building the network pass through unchanged.
                throw new RegistrationException("invalid registration codes");            
            }
        }
        /// <summary>
        /// Rebuilds a saved network from an XML file, read into a DataSet whose single table uses
        /// the columns from SetDataColumnNames. Row 0 is a header whose NodeLinkList field holds
        /// the six build parameters. Rows 1 onward hold one node each, in the same layer-by-layer
        /// order in which BackPropagationNetwork_Create builds the nodes.
        /// </summary>
        public BackPropagationNetwork(int pZ, string XMLFileName) 
        {
            try
            {
                if (pZ != (DateTime.Now.Day * DateTime.Now.Month))
                {
                    throw new RegistrationException("FINET is not registered");
                }
                else
                {
                    INVALID = false;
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
                    // An empty file yields no rows, and indexing row 0 then throws.
                    aRow = aTable.Rows[0];
                    int aNetworkType = int.Parse(aRow["NodeType"].ToString());
                    string aLinkList = aRow["NodeLinkList"].ToString();
                    // Starts at -1 because GetNetworkParameter advances before reading, so the
                    // first field begins at index 0. For example, the header "25/1/10/4/1/0/"
                    // gives 25 inputs, 1 hidden layer of 10 nodes, 4 outputs, a bias of 1 and
                    // network type 0.
                    int aStartIndex = -1;
                    int aTotalInputNodes = int.Parse(GetNetworkParameter(ref aStartIndex, aLinkList));
                    int aTotalHiddenLayers = int.Parse(GetNetworkParameter(ref aStartIndex, aLinkList));
                    int aTotalHiddenNodesPerLayer = int.Parse(GetNetworkParameter(ref aStartIndex, aLinkList));
                    int aTotalOutputNodes = int.Parse(GetNetworkParameter(ref aStartIndex, aLinkList));
                    double aBiasValue = double.Parse(GetNetworkParameter(ref aStartIndex, aLinkList));
                    int aNetType = int.Parse(GetNetworkParameter(ref aStartIndex, aLinkList));
                    // UPDATE THE NETWORK
                    aStartIndex = 1;
                    // The row pointer was reset to 1 to skip the header row. The network is built
                    // first so that the node lists exist. The loop then walks them in build order
                    // and overwrites each node's type and its random link weights with the values
                    // from its row. A file with fewer node rows than nodes throws once the row
                    // index runs past the end of the table.
                    BackPropagationNetwork_Create(aTotalInputNodes, aTotalHiddenLayers, aTotalHiddenNodesPerLayer, 
                                                  aTotalOutputNodes, aBiasValue, aNetType);
                    for (int a = 0; a < mLayerList.Count; a++)
                    {
                        aLayer = (Layer)mLayerList[a];
                        aNodeList = aLayer.NodeList;
                        for (int b = 0; b < aNodeList.Count; b++)
                        {
                            aNode = (Node)aNodeList[b];
                            aRow = aTable.Rows[aStartIndex];
                            aNode.NodeType = int.Parse(aRow["NodeType"].ToString());
                            aNode.ExpandLinkWeightList(aRow["NodeLinkList"].ToString());
                            aStartIndex++;
                        } // FOR EACH NODE IN A LAYER
                    } // FOR EACH LAYER
                } // ELSE NOT INVALID REGISTRATION
            }
            catch (RegistrationException)
            {
                throw new RegistrationException("invalid registration codes");            
            }
        } // CONSTRUCTOR
        /// <summary>
        /// Returns the text after pStartIndex up to the next "/", leaving pStartIndex on that slash
        /// so the next call skips it. With "25/1/" and pStartIndex -1: the start becomes 0, the
        /// slash is found at 2, "25" is returned and pStartIndex becomes 2; the next call returns
        /// "1". A field without a closing slash makes IndexOf return -1, and Substring then throws
        /// ArgumentOutOfRangeException.
        /// </summary>
        public string GetNetworkParameter(ref int pStartIndex, string pRecord)
        {
            string aFirst;
            int aNext = 0;
            pStartIndex = pStartIndex + 1;
            aNext = pRecord.IndexOf("/", pStartIndex);
            aFirst = pRecord.Substring(pStartIndex, aNext - pStartIndex);
            pStartIndex = aNext;
            return (aFirst);
        } // GET NETWORK PARAMETERS
        /// <summary>
        /// Stores the sizes, resets node numbering and the shared sample sizes, then appends three
        /// kinds of layer to mLayerList. Layer 0 holds input nodes with no links, followed by each
        /// hidden layer and finally the output layer. Each later node owns links stored by the
        /// position of the source node they pair with, and both propagation passes rely on that
        /// pairing.
        /// </summary>
        public void BackPropagationNetwork_Create(int pTotalInputNodes, int pTotalHiddenLayers, int pTotalHiddenNodesPerLayer,
                                                     int pTotalOutputNodes, double pBiasValue, int pNetworkType)
        {
            if (INVALID)
            {
                return;
            }
            System.Collections.ArrayList aNodeList = new System.Collections.ArrayList();
            bool aInputLink = true;
            int aB = 0;
            int aTotalLinks = 0;
            mTotalInputNodes = pTotalInputNodes;
            mTotalOutputNodes = pTotalOutputNodes;
            mTotalHiddenLayers = pTotalHiddenLayers;
            mTotalHiddenNodesPerLayer = pTotalHiddenNodesPerLayer;
            mBiasValue = pBiasValue;
            mNetworkType = pNetworkType;
            // Node keys restart at 0 for every network built; link keys are not reset.
            Node.nID = 0;
            // Samples size their arrays from these statics when they are constructed, so they must
            // be created after this call.
            Sample.TotalInputNodes = mTotalInputNodes;
            Sample.TotalOutputNodes = mTotalOutputNodes;
            // BUILD INPUT LAYER
            for (int i = 0; i < mTotalInputNodes; i++)
            {
                 mInputNodeList.Add(new Node(aB, INPUT_NODE_TYPE, 0));
            }
            // Layer 0 takes mInputNodeList itself as its node list, and the output layer takes
            // mOutputNodeList. Nodes reached through either list or through mLayerList are
            // therefore the same objects.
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
                    // Only the first hidden layer links back to the input nodes. aInputLink is
                    // cleared after that layer, so later hidden layers get one link per hidden
                    // node. For example, with 25 inputs and 2 hidden layers of 10, first-layer
                    // nodes get 25 links and second-layer nodes get 10.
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
                 // Output nodes get one link per hidden node, for example 10 links each when
                 // hidden layers hold 10 nodes.
                 mOutputNodeList.Add(new Node(aB, OUTPUT_NODE_TYPE, mTotalHiddenNodesPerLayer));
            } // FOR EACH OUTPUT NODE
            ((Layer)mLayerList[aB]).NodeList = mOutputNodeList;
        } // CREATE
        /// <summary>
        /// Each pass makes as many random picks as there are samples, so within a pass some samples
        /// may be used twice and others skipped. The loop ends when the errors of the pass's
        /// BackPropagate calls add up to at most the threshold and at least two passes have run, or
        /// when MAXIMUM_TRAINING_PASSES passes have run. aTrainingSteps starts at -1 and reads 0
        /// after the first pass, which still fails the "less than 1" test.
        /// </summary>
        public void Train(double pLearningRate, double pErrorThreshHold)
        {
            if (INVALID)
            {
                return;
            }
            int aLoop = 0;
            int aTrainingSteps = -1;
            double aPassError = 0;
            mLearningRate = pLearningRate;
            mErrorThreshHold = pErrorThreshHold;
            // With an empty sample list no BackPropagate call runs, so the error stays at 999.
            mNetworkError = 999;
            do 
            {
                aPassError = 0;
                for (int aS = 0; aS < mSampleList.Count; aS++)
                {
                    // GetRandomInt redraws until the index differs from the previous pick, so the
                    // same sample is never used twice in a row. With a single sample it returns 0
                    // every time.
                    aLoop = Utilities.GetRandomInt(aLoop, 0, mSampleList.Count - 1);
                    InputOneSamplePatternToNetwork(aLoop);
                    ForwardPropagateInputPattern();
                    BackPropagate();
                    aPassError = aPassError + mNetworkError;
                } // FOR EACH SAMPLE
                // In C#, -1 % 10 is -1, so nothing prints after the first pass. The error prints
                // after the passes where the counter reads 0, 10, 20 and so on.
                if ((aTrainingSteps % 10) == 0)
                {
                    Console.WriteLine(mNetworkError.ToString());
                }
                aTrainingSteps++;
            }
            while (((aPassError > mErrorThreshHold) || (aTrainingSteps < 1)) && (aTrainingSteps < MAXIMUM_TRAINING_PASSES)); // do 
        } // Train
        /// <summary>
        /// Computes node values layer by layer from layer 1 upward, so each layer reads the values
        /// its predecessor has just set. A node's sum pairs link k with node k of the previous
        /// layer. The node's link count, not the size of that layer, decides how many source nodes
        /// are read. Input node values are whatever was last loaded into them.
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
                    // When the bias is nonzero, the first node of each layer whose type matches
                    // LAYER_NODE_TYPE is fixed to mBiasValue and its weighted sum is
                    // discarded. That node then acts as a constant input to the next layer.
                    if (mBiasValue != 0 && aOutputNode.NodeType == LAYER_NODE_TYPE && aOutputNodeIndex == 0)
                    {
                    // IF BIAS ACTIVE AND NODE IS A HIDDEN NODE AND NODE IS THE FIRST HIDDEN NODE (BIAS NODE) IN THE LAYER
                        aOutputNode.NodeValue = mBiasValue;
                    }
                    else
                    { // USE SIGMOID ACTIVATION FUNCTION TO SET THE NODE'S VALUE
                        // The logistic maps any sum into the range 0 to 1. A sum of 0 gives 0.5, a
                        // sum of 2 gives about 0.88 and a sum of -2 gives about 0.12.
                        aOutputNode.NodeValue = 1 / (1 +  Math.Exp(-1 * aSum)); // SIGMOID ACTIVATION FUNCTION
                    }
                } // FOR EACH OUTPUT NODE
            } // FOR EACH LAYER
        } // ForwardPropagateInputPattern
        /// <summary>
        /// Uses the node values from the most recent forward pass and each output node's
        /// TargetValue. All error signals are computed before any weight changes, so hidden signals
        /// come from the same weights that produced the outputs. mNetworkError is reset here and
        /// ends up holding the error of this one sample only.
        /// </summary>
        public void BackPropagate()
        {
            System.Collections.ArrayList aOutputNodeList, aInputNodeList, aLinkList;
            Layer aLayer, aNextLayer;
            Link aLink;
            Node aInputNode, aOutputNode, aNode;
            double aDifference = 0;
            double aSum = 0;
            mNetworkError = 0;
            // DERIVE THE ERROR FOR THE OUTPUT LAYER
            for (int aN = 0; aN < mOutputNodeList.Count; aN++)
            {
                aOutputNode = (Node)mOutputNodeList[aN];
                // For example, a target of 1 and an output of 0.8 give a difference of 0.2 and an
                // error signal of 0.2 × 0.8 × 0.2 = 0.032. The o(1 − o) factor is the slope of the
                // sigmoid at that output.
                aDifference = aOutputNode.TargetValue - aOutputNode.NodeValue;
                // CALCULATE THE ERROR SIGNAL FOR THIS NODE
                aOutputNode.OutputError = aDifference * aOutputNode.NodeValue  * (1 - aOutputNode.NodeValue);
                // ADD THIS NODE ERROR TO THE TOTAL ERROR FOR ALL SAMPLES
                mNetworkError = mNetworkError + (0.5 * UT.Square(aDifference));
                // mTotalNetworkError is not reset here, so it keeps growing across samples and
                // passes.
                mTotalNetworkError = mTotalNetworkError + (0.5 * UT.Square(aDifference)); 
            } // FOR EACH OUTPUT NODE
            // ADJUST ERRORS FOR HIDDEN LAYERS
            for (int i = (mLayerList.Count - 1); i > 1; i--)
            {
                // Because i walks down from the output layer, layer i's signals already exist when
                // layer i − 1 is processed. Stopping at i > 1 leaves the input layer without a
                // signal; input nodes own no links, so none is needed. With four layers, layer 2
                // gets its signals first and then layer 1.
                aLayer = (Layer)mLayerList[i - 1];
                aInputNodeList = aLayer.NodeList;
                aNextLayer = (Layer)mLayerList[i];
                aOutputNodeList = aNextLayer.NodeList;
                for (int aInputNodeIndex = 0; aInputNodeIndex < aInputNodeList.Count; aInputNodeIndex++)
                {
                    aInputNode = (Node)aInputNodeList[aInputNodeIndex];
                    // SUM THE ERROR FOR EACH LINK BACK TO THIS NODE
                    aSum = 0;
                    // This node's own o(1 − o) scales the weighted sum of the signals from the
                    // layer above.
                    aDifference = aInputNode.NodeValue * (1 - aInputNode.NodeValue);
                    for (int aOutputNodeIndex = 0; aOutputNodeIndex < aOutputNodeList.Count; aOutputNodeIndex++)
                    {
                        aOutputNode = (Node)aOutputNodeList[aOutputNodeIndex];
                        aLinkList = aOutputNode.LinkList;
                        // Link aInputNodeIndex of every next-layer node is the link that comes
                        // from this node, following the position rule used when the network was
                        // built.
                        aLink = (Link)aLinkList[aInputNodeIndex];
                        aSum = aSum + (aLink.LinkWeight * aOutputNode.OutputError);
                    } // FOR EACH NODE
                    // CALCULATE THIS NODE'S ERROR SIGNAL VALUE
                    aInputNode.OutputError = aDifference * aSum;
                } // FOR EACH INPUT NODE
            } // FOR EACH LAYER
            // ADJUST WEIGHTS
            for (int aLX = mLayerList.Count - 1; aLX > 0; aLX--)
            {
                // Each weight changes by learning rate × receiving node's signal × sending node's
                // value. For example, rate 0.5, signal 0.032 and input value 1 add 0.016. A
                // sending value of 0 leaves that weight unchanged.
                aLayer = (Layer)mLayerList[aLX - 1];
                aInputNodeList = aLayer.NodeList;
                aNextLayer = (Layer)mLayerList[aLX];
                aOutputNodeList = aNextLayer.NodeList;
                for (int aNX = 0; aNX < aOutputNodeList.Count; aNX++)
                {
                    aOutputNode = (Node)aOutputNodeList[aNX];
                    aLinkList = aOutputNode.LinkList;
                    for (int aLK = 0; aLK < aLinkList.Count; aLK++)
                    {
                        aLink = (Link)aLinkList[aLK];
                        aInputNode = (Node)aInputNodeList[aLK];
                        aLink.LinkWeight = aLink.LinkWeight + (mLearningRate * aOutputNode.OutputError * aInputNode.NodeValue);
                    } // FOR EACH LINK
                } // FOR EACH OUTPUT NODE
            } // FOR EACH LAYER
        } // BackPropagateErrors
        /// <summary>
        /// Runs every sample once, in list order, without training. For each sample it prints the
        /// input values, five to a line, then a line "expected/predicted". That line joins the
        /// sample's OutputTargetDescription with the TargetDescription of the output node chosen by
        /// GetNetworkOutputWithHighestValue, for example "A/A" for a match.
        /// </summary>
        public void RunSamplesAsInput()
        {
            if (INVALID)
            {
                return;
            }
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
                    // A line break goes before inputs 0, 5, 10 and so on, so 25 inputs print as
                    // five rows.
                    if ((aInputIndex % 5) == 0)
                    {
                        System.Console.WriteLine("");
                    }
                    System.Console.Write(aNode.NodeValue.ToString());
                } // FOR EACH INPUT NODE
                System.Console.WriteLine("");
                // FORWARD PROPAGATE AND DISPLAY OUTPUT
                ForwardPropagateInputPattern(); 
                // The returned value is used as a position in mOutputNodeList.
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
