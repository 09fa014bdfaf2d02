using System;
using System.Collections;
using System.Data;

namespace FINET
{
	// and to it shall come one input pattern (called one sample) for each of the Nodes of that layer
	// each Node is a mathematical point of reference for the Arc creation from node to another node
	// Arcs (as pointers) are stored with each node. They originate from nodes and terminate at nodes.
	// or should Arcs have the pointer and the primary data values of Arcs and Nodes exist in the Node
	// and Layer? Do Layers hold lists of nodes and are nodes held from a list of layers? That would be the quickest
	// thing to do. Draw the active layer and travel though the list of Nodes to paint the network and get access
	// to the values. Is it ever necessary to get the nackwards list of nodes? Arcs sure do. To propagateerrors(corrections) of simulation error

	// Do not begin to propagate output changes to all other nodes. First input all samples and collect the head room for 
	// changes.
	// Only then Train.
	public class Network
	{
		public const int INPUT_NODE_TYPE = 1;
		public const int LAYER_NODE_TYPE = 2;
		public const int OUTPUT_NODE_TYPE = 3;
		public const int TARGET_NODE_TYPE = 4;
		public const int BIAS_NODE_TYPE = 5;

		public const int MAXIMUM_TRAINING_PASSES = 10000; // Train gives up on samples it cannot learn

		protected int mTotalInputNodes;
		protected int mTotalOutputNodes;
		protected int mTotalHiddenLayers;
		protected int mTotalHiddenNodesPerLayer;

		protected double mBiasValue; // network wide

		protected double mLearningRate;
		protected double mErrorThreshHold;

		protected bool INVALID = true;
		protected int mNetworkType = 0;

		protected string mNetworkTableName = "NetworkTable";
		protected string mSampleTableName = "SampleTable";

		protected ArrayList mInputNodeList = new ArrayList();
		protected ArrayList mLayerList = new ArrayList();
		protected ArrayList mOutputNodeList = new ArrayList();
		protected ArrayList mSampleList = new ArrayList();

		protected Utilities UT = new Utilities();

		protected double mNetworkError = 999;
		protected double mTotalNetworkError = 999;

		public class RegistrationException : ApplicationException
		{
			public RegistrationException( string message ) : base( message )
			{
			}
		}

		public Network()
		{
		}

		public Network( int pTotalInputNodes, int pTotalHiddenLayers, int pTotalHiddenNodesPerLayer, int pTotalOutputNodes,
			double pBiasValue )
		{
		}

		// NETWORK DEFINITION
		// Expressed in XML Format
		// This is the outline of a Network description and platform file
		// These files are very long and tedious to create manually
		// so we should provide an automatic facility to create this
		// based upon truly random numbers(genetic) or weights adjusted thru
		// sample inputs(training)
		// Set details exist as appendages at each end of this description.

		// Format
		// Node Name         Incoming Links
		// Element ID        Description fields
		// Layer
		// Row
		// Position

		// Nodes
		// ----- --- --- -----------------------------------------------------------------
		// S(ample sets)     L1
		// L1 = Layer 1 L[n] will be a link to the list of nodes on its output. These nodes
		// will be L[n+1] L[0] has no input - it is the input sample layer
		// L1X = Node X in Layer 1 L[n]Y is the input link to the next layer by Node name
		// 
		// Layer description will define whether there is concrete input
		// or a normalized output.

		protected DataColumn[] SetDataColumnNames( string pTableName )
		{
			DataColumn[] DataColumnArray;

			if( pTableName == mSampleTableName )
			{
				DataColumn[] tDataColumnArray =
					{
						new DataColumn( "InputBitPattern", typeof( string ) ),
						new DataColumn( "SampleDescription1", typeof( string ) ),
						new DataColumn( "SampleDescription2", typeof( string ) ),
						new DataColumn( "SampleDescription3", typeof( string ) ),
						new DataColumn( "TotalInputNodes", typeof( int ) ),
						new DataColumn( "TotalOutputNodes", typeof( int ) ),
						new DataColumn( "InputValueList", typeof( string ) ),
						new DataColumn( "OutputTargetValueList", typeof( string ) ),
						new DataColumn( "OutputTargetIndex", typeof( int ) ),
						new DataColumn( "OutputTargetDescription", typeof( string ) )
					};

				DataColumnArray = tDataColumnArray;
			}
			else
			{
				DataColumn[] tDataColumnArray =
					{
						new DataColumn( "TotalInputNodes", typeof( int ) ),
						new DataColumn( "TotalHiddenLayers", typeof( int ) ),
						new DataColumn( "TotalHiddenNodesPerLayer", typeof( int ) ),
						new DataColumn( "TotalOutputNodes", typeof( int ) ),
						new DataColumn( "BiasValue", typeof( double ) ),
						new DataColumn( "NodeKey", typeof( int ) ),
						new DataColumn( "NodeType", typeof( int ) ),
						new DataColumn( "NodeLinkList", typeof( string ) )
					};

				DataColumnArray = tDataColumnArray;
			}

			return DataColumnArray;
		}

		public void SaveSamplesToXMLFile( string pFileName )
		{
			if( INVALID ) return;

			Sample tSample;
			DataRow tRow;
			DataTable tTable = new DataTable( mSampleTableName );
			DataColumn[] tDataColumnArray = SetDataColumnNames( mSampleTableName );
			tTable.Columns.AddRange( tDataColumnArray );
			int i;
			for( i = 0; i < mSampleList.Count; i++ )
			{
				tSample = ( Sample ) mSampleList[ i ];
				tRow = tTable.NewRow();
				tRow[ "InputBitPattern" ] = tSample.InputBitPattern;
				tRow[ "SampleDescription1" ] = tSample.SampleDescription1;
				tRow[ "SampleDescription2" ] = tSample.SampleDescription2;
				tRow[ "SampleDescription3" ] = tSample.SampleDescription3;
				tRow[ "TotalInputNodes" ] = Sample.TotalInputNodes;
				tRow[ "TotalOutputNodes" ] = Sample.TotalOutputNodes;
				tRow[ "InputValueList" ] = tSample.CompressInputValueList();
				tRow[ "OutputTargetValueList" ] = tSample.CompressOutputTargetValueList();
				tRow[ "OutputTargetIndex" ] = tSample.OutputTargetIndex;
				tRow[ "OutputTargetDescription" ] = tSample.OutputTargetDescription;
				tTable.Rows.Add( tRow );
			}

			DataSet tDataSet = new DataSet( mSampleTableName );
			tDataSet.Tables.Add( tTable );
			tDataSet.WriteXml( pFileName );
		}

		public void CreateSamplesFromXMLFile( string pFileName, bool pAppend )
		{
			if( !pAppend )
				RemoveAllSamples();
			Sample tSample;
			DataRow tRow;

			DataTable tTable = new DataTable( mSampleTableName );
			DataColumn[] tDataColumnArray = SetDataColumnNames( mSampleTableName );
			tTable.Columns.AddRange( tDataColumnArray );
			DataSet tDataSet = new DataSet( mSampleTableName );
			tDataSet.Tables.Add( tTable );
			tDataSet.ReadXml( pFileName );

			string tOutputTargetDescription;
			int tOutputTargetIndex = 0;

			string tInputValueList = "";
			string tOutputTargetValueList = "";
			int i;
			for( i = 0; i < tTable.Rows.Count; i++ )
			{
				tRow = tTable.Rows[ i ];
				tOutputTargetDescription = tRow[ "OutputTargetDescription" ].ToString();
				tOutputTargetIndex = int.Parse( tRow[ "OutputTargetIndex" ].ToString() );
				tSample = new Sample( tOutputTargetDescription, tOutputTargetIndex, 0.0, 0.0 );
				mSampleList.Add( tSample );
				tInputValueList = tRow[ "InputValueList" ].ToString();
				tSample.ExpandInputValueList( tInputValueList );
				tOutputTargetValueList = tRow[ "OutputTargetValueList" ].ToString();
				tSample.ExpandOutputTargetValueList( tOutputTargetValueList );
				tSample.InputBitPattern = tRow[ "InputBitPattern" ].ToString();
				tSample.SampleDescription1 = tRow[ "SampleDescription1" ].ToString();
				tSample.SampleDescription2 = tRow[ "SampleDescription2" ].ToString();
				tSample.SampleDescription3 = tRow[ "SampleDescription3" ].ToString();
			}

			DumpSamples( 5 );
		}

		public void SaveNetworkToXMLFile( string pFileName )
		{
			if( INVALID ) return;

			string tNodeLinkList = "";

			Layer tLayer;
			Node tNode;
			ArrayList tNodeList = new ArrayList();

			DataRow tRow;
			DataTable tTable = new DataTable( mNetworkTableName );
			DataColumn[] tDataColumnArray = SetDataColumnNames( mNetworkTableName );
			tTable.Columns.AddRange( tDataColumnArray );

			// save the outline properties - this next row replaces the above data
			// which was generated solely so that DataColumn[] would be initialized
			// in the above function - its a good tip.
			tRow = tTable.NewRow();
			tRow[ "NodeType" ] = -1;
			tRow[ "NodeKey" ] = -1;
			tNodeLinkList = mTotalInputNodes.ToString() + "/" + mTotalHiddenLayers.ToString() + "/" +
				mTotalHiddenNodesPerLayer.ToString() + "/" + mTotalOutputNodes.ToString() + "/" + mBiasValue.ToString() + "/" +
				mNetworkType + "/";
			tRow[ "NodeLinkList" ] = tNodeLinkList;
			tTable.Rows.Add( tRow );

			// save the network
			int i, j;
			for( i = 0; i < mLayerList.Count; i++ )
			{
				tLayer = ( Layer ) mLayerList[ i ];
				tNodeList = tLayer.NodeList;
				for( j = 0; j < tNodeList.Count; j++ )
				{
					tNode = ( Node ) tNodeList[ j ];
					tRow = tTable.NewRow();
					tRow[ "NodeType" ] = tNode.NodeType;
					tRow[ "NodeKey" ] = tNode.NodeKey;
					tRow[ "NodeLinkList" ] = tNode.CompressLinkWeightList();
					tTable.Rows.Add( tRow );
				}
			}

			DataSet tDataSet = new DataSet( mNetworkTableName );
			tDataSet.Tables.Add( tTable );
			tDataSet.WriteXml( pFileName );
		}

		public void RemoveOneSampleByKey( int pKey )
		{
			Sample tSample;
			for( int i = 0; i < mSampleList.Count; i++ )
			{
				tSample = ( Sample ) mSampleList[ i ];
				if( tSample.GetKey == pKey )
				{
					mSampleList.RemoveAt( i );
					i = mSampleList.Count;
				}
			}
		}

		public void RemoveOneSampleByIndex( int pIndex )
		{
			mSampleList.RemoveAt( pIndex );
		}

		public void RemoveAllSamples()
		{
			mSampleList.Clear();
		}

		// This file structure is quite different from the newer files that are created from
		// the classes exe. The key difference is that the older files were created when the
		// network user interface needed to show output nodes so that the user could see which
		// output nodes the training patterns are attempting to modify and what input nodes were
		// excited for each given output node. The input patterns and output patterns are displayed
		// in a grid of increments of FIVE so that the human eye may capture the "shape" of the
		// patterns.

		/****************************************************************/
		// This function reads descriptors:
		//  Output Colummn values indicating the index and string values
		//  for output categories, e.g. "0,Zero"
		// Bit Patterns as first column and 
		//  Input Values as third column of comma delimited record, e.g. "0000000000,0"
		// Figures out how many desctiptors there are, places them in two(three) dimensional 
		// array, e.g. descriptors[index][type](0, 1 or 1, 2)

		// NEW FILE FORMAT
		// Output Colummn values indicating the index and string values
		//  for output categories, e.g. "0,Zero" or "13,Layer13"
		// Bit Patterns as first column and 
		//  Input Values as third column of comma delimited record, e.g. "0000000000,0"
		// Figures out how many desctiptors there are, places them in two(three) dimensional 
		// array, e.g. descriptors[index][type](0, 1 or 1, 2)

		public void CreateSampleBitPatternsFromFile( string pFileName )
		{
			string tInputBitPattern = "";
			string tOutputTargetDescription = "";
			int tOutputTargetIndex = 0; // like 0 1 2 3 4 for categories like "Zero" "One" "Two" "Three" "Four"

			System.IO.StreamReader streamReader;
			streamReader = System.IO.File.OpenText( pFileName );
			string patternString;
			int indexOfFirstComma = -1;
			int indexOfSecondComma = -1;
			int subStringLength = -1;
			try
			{
				while( ( patternString = streamReader.ReadLine() ) != null )
				{
					patternString = patternString.Replace( " ", "" ); // remove occurances of " "
					indexOfFirstComma = patternString.IndexOf( ",", 0 );
					indexOfSecondComma = patternString.IndexOf( ",", ( indexOfFirstComma + 1 ) );
					subStringLength = patternString.Length;
					if( ( ( subStringLength > indexOfSecondComma ) && ( indexOfSecondComma > indexOfFirstComma ) ) &&
						( ( indexOfSecondComma - indexOfFirstComma ) > 0 &&
						( ( subStringLength - indexOfSecondComma - 1 ) == mTotalInputNodes ) ) )
					{
						tOutputTargetDescription = patternString.Substring( 0, indexOfFirstComma );
						tOutputTargetIndex = int.Parse(
							patternString.Substring( indexOfFirstComma + 1, indexOfSecondComma - indexOfFirstComma - 1 ) );
						tInputBitPattern = patternString.Substring( indexOfSecondComma + 1, subStringLength - indexOfSecondComma - 1 );
						CreateOneSampleBitPattern( tOutputTargetDescription, tOutputTargetIndex, tInputBitPattern );
					}
				}
			}
			finally
			{
				streamReader.Close();
			}
		}

		public Sample CreateOneSampleBitPattern( string pOutputTargetDescription, int pOutputTargetIndex, string pInputBitPattern )
		{
			Sample tSampleInput = new Sample( pOutputTargetDescription, pOutputTargetIndex, pInputBitPattern );
			mSampleList.Add( tSampleInput );
			return tSampleInput;
		}

		public void CreateOneBlankSamplePattern( string pOutputTargetDescription, int pOutputTargetValue, double pDefaultInputValue,
			double pDefaultOutputValue )
		{
			Sample tSampleInput = new Sample( pOutputTargetDescription, pOutputTargetValue, pDefaultInputValue, pDefaultOutputValue );
			mSampleList.Add( tSampleInput );
		}

		public void SetSampleInputValue( int pSampleIndex, int pPatternIndex, double pValue )
		{
			Sample tTestPattern = ( Sample ) mSampleList[ pSampleIndex ];
			tTestPattern.SetInputValue( pPatternIndex, pValue );
		}

		public void SetSampleOutputTargetValue( int pSampleIndex, int pPatternIndex, double pValue )
		{
			Sample tTestPattern = ( Sample ) mSampleList[ pSampleIndex ];
			tTestPattern.SetOutputTargetValue( pPatternIndex, pValue );
		}

		public void SetSampleOutputDescription( int pIndex, string pDescription )
		{
			Sample tTestPattern = ( Sample ) mSampleList[ pIndex ];
			tTestPattern.OutputTargetDescription = pDescription;
		}

		public void InputOneSamplePatternToNetwork( int pIndex )
		{
			Node tNode;
			Sample tTestPattern = ( Sample ) mSampleList[ pIndex ];

			int i;
			for( i = 0; i < mTotalInputNodes; i++ )
			{
				tNode = ( Node ) mInputNodeList[ i ];
				tNode.NodeValue = 0;
			}

			for( i = 0; i < mTotalInputNodes; i++ )
			{
				tNode = ( Node ) mInputNodeList[ i ];
				tNode.NodeValue = tTestPattern.GetInputValue( i );
			}
			for( i = 0; i < mTotalOutputNodes; i++ )
			{
				tNode = ( Node ) mOutputNodeList[ i ];
				tNode.TargetValue = tTestPattern.GetOutputTargetValue( i );
			}
			int tOutputTargetIndex = tTestPattern.OutputTargetIndex;
			tNode = ( Node ) mOutputNodeList[ tOutputTargetIndex ];
			tNode.TargetDescription = tTestPattern.OutputTargetDescription;
		}

		public void InputOneBitPatternToNetwork( string pBitmap )
		{
			Node tNode;
			for( int i = 0; i < mTotalInputNodes; i++ )
			{
				tNode = ( Node ) mInputNodeList[ i ];
				if( pBitmap.Substring( i, 1 ) == "1" )
					tNode.NodeValue = 1;
				else
					tNode.NodeValue = 0;
			}
		}

		public void DumpSamples( int pModValue )
		{
			Sample tSample;
			for( int j = 0; j < mSampleList.Count; j++ )
			{
				tSample = ( Sample ) mSampleList[ j ];
				for( int i = 0; i < mTotalInputNodes; i++ )
				{
					if( i % pModValue == 0 )
						Console.Write( "\n" );
					Console.Write( tSample.GetInputValue( i ) );
				}
				Console.WriteLine( "" );

				tSample = ( Sample ) mSampleList[ j ];
				for( int i = 0; i < mTotalOutputNodes; i++ )
				{
					Console.Write( tSample.GetOutputTargetValue( i ) );
				}
				Console.WriteLine( "" );

				Console.WriteLine( tSample.OutputTargetDescription );
				Console.WriteLine( "" );
			}
		}

		public void DumpSamples() // prints a nice picture over time as well
		{
			Sample tSample;
			for( int j = 0; j < mSampleList.Count; j++ )
			{
				tSample = ( Sample ) mSampleList[ j ];
				Console.WriteLine( tSample.InputBitPattern );
				for( int i = 0; i < tSample.InputBitPattern.Length; i++ )
				{
					if( i % ( tSample.ModValue - 1 ) == 0 )
						Console.Write( "\n" );
					if( tSample.InputBitPattern[ i ] == '1' )
						Console.Write( '#' );
					else
						Console.Write( ' ' );
				}
				Console.WriteLine( "" );

				tSample = ( Sample ) mSampleList[ j ];
				for( int i = 0; i < mTotalOutputNodes; i++ )
				{
					Console.Write( tSample.GetOutputTargetValue( i ) );
				}
				Console.WriteLine( "" );

				Console.WriteLine( tSample.OutputTargetDescription );
				Console.WriteLine( "" );
			}
		}

		public void DumpOutputValues()
		{
			int i;
			Node tNode;
			string tString = "";
			for( i = 0; i < mOutputNodeList.Count; i++ )
			{
				tNode = ( Node ) mOutputNodeList[ i ];
				tString = i.ToString() + ":" + ( Convert.ToString( System.Math.Round( tNode.NodeValue, 5 ) ) );
				Console.WriteLine( tString );
			}
			Console.WriteLine( "" );
		}

		public void SetNetworkInputValue( int pIndex, double pValue )
		{
			Node tNode = ( Node ) mInputNodeList[ pIndex ];
			tNode.NodeValue = pValue;
		}

		public void SetNetworkOutputValue( int pIndex, double pValue )
		{
			Node tNode = ( Node ) mOutputNodeList[ pIndex ];
			tNode.NodeValue = pValue;
		}

		public int GetNetworkOutputWithHighestValue()
		{
			Node tNode = ( Node ) mOutputNodeList[ 0 ];

			int tIndex = 0;
			double tValue = tNode.NodeValue;
			for( int i = 0; i < mOutputNodeList.Count; i++ )
			{
				tNode = ( Node ) mOutputNodeList[ i ];
				if( tNode.NodeValue > tValue )
				{
					tIndex = i;
					tValue = tNode.NodeValue;
				}
			}

			return tIndex;
		}

		public void InitializeNetworkDescriptions()
		{
			Node tNode = ( Node ) mOutputNodeList[ 0 ];
			for( int i = 0; i < mOutputNodeList.Count; i++ )
			{
				tNode = ( Node ) mOutputNodeList[ i ];
				if( tNode.TargetDescription.Trim().Length > 0 )
					tNode.TargetDescription = "";
			}
		}

		public int GetWinnerQualify( ref double pNodeValue ) // in/out
		{
			Node tNode = ( Node ) mOutputNodeList[ 0 ];

			int tIndex = -1;
			double tValue = -1;
			for( int i = 0; i < mOutputNodeList.Count; i++ )
			{
				tNode = ( Node ) mOutputNodeList[ i ];
				if( ( tNode.NodeValue > tValue ) && ( tNode.TargetDescription.Trim().Length == 0 ) )
				{
					tIndex = i;
					tValue = tNode.NodeValue;
				}
			}
			pNodeValue = tValue;
			return tIndex;
		}

		public void SetWinnerDisqualify( int pIndex )
		{
			Node tNode = ( Node ) mOutputNodeList[ pIndex ];
			tNode.TargetDescription = "X";
		}

		public double GetNetworkOutputWithHighestValueValue()
		{
			Node tNode = ( Node ) mOutputNodeList[ 0 ];

			double tValue = tNode.NodeValue;
			int i = 0;
			for( i = 0; i < mOutputNodeList.Count; i++ )
			{
				tNode = ( Node ) mOutputNodeList[ i ];
				if( tNode.NodeValue > tValue )
				{
					tValue = tNode.NodeValue;
				}
			}

			return tValue;
		}

		public double GetNetworkOutputValue( int pIndex )
		{
			Node tNode = ( Node ) mOutputNodeList[ pIndex ];
			return tNode.NodeValue;
		}

		public string GetNetworkOutputDescription( int pIndex )
		{
			Node tNode = ( Node ) mOutputNodeList[ pIndex ];
			return tNode.TargetDescription;
		}

		public void SetNetworkOutputDescription( int pIndex, string pDescription )
		{
			Node tNode = ( Node ) mOutputNodeList[ pIndex ];
			tNode.TargetDescription = pDescription;
		}

		public void SetNetworkOutputTargetValue( int pIndex, double pValue )
		{
			Node tNode;
			for( int i = 0; i < mOutputNodeList.Count; i++ )
			{
				tNode = ( Node ) mOutputNodeList[ i ];
				if( tNode.TargetValue != 0 )
					tNode.TargetValue = 0;
			}
			tNode = ( Node ) mOutputNodeList[ pIndex ];
			tNode.TargetValue = pValue;
		}

		public double NetworkError { get { return mNetworkError; } }
		public double TotalNetworkError { get { return mTotalNetworkError; } set { mTotalNetworkError = value; } }

		public double BiasValue { get { return mBiasValue; } set { mBiasValue = value; } }

		public double ErrorThreshHold { get { return mErrorThreshHold; } set { mErrorThreshHold = value; } }

		public double LearningRate { get { return mLearningRate; } set { mLearningRate = value; } }

		public int NetworkType { get { return mNetworkType; } set { mNetworkType = value; } }

		public int TotalInputNodes { get { return mTotalInputNodes; } }

		public int TotalHiddenLayers { get { return mTotalHiddenLayers; } }

		public int TotalHiddenNodesPerLayer { get { return mTotalHiddenNodesPerLayer; } }

		public int TotalOutputNodes { get { return mTotalOutputNodes; } }

		protected ArrayList LayerList { get { return mLayerList; } }

		protected ArrayList InputNodeList { get { return mInputNodeList; } }

		protected ArrayList OutputNodeList { get { return mOutputNodeList; } }

		public ArrayList SampleList { get { return mSampleList; } }
	} // end of Network class

	public sealed class AdalineNetwork : Network
	{
		public AdalineNetwork( int pTotalInputNodes, int pTotalOutputNodes ) // no hidden layers at all
		{
			ArrayList tNodeList = new ArrayList();
			int tLayerKey = 0;
			mTotalInputNodes = pTotalInputNodes;
			mTotalOutputNodes = pTotalOutputNodes;
			Node.nID = 0;
			Sample.TotalInputNodes = mTotalInputNodes;
			Sample.TotalOutputNodes = mTotalOutputNodes;

			// with layers there are different default bit patterns for output nodes 
			// where the wining node is "1" and the others which are "-1". Maybe this to simulate charge and discharge,
			// output fire or loss of signal. The + and - are states. The - does not necessarily mean the same
			// negative as in math. It means "state - on" or "state - off".

			// create the Input Nodes
			for( int i = 0; i < mTotalInputNodes; i++ )
			{
				mInputNodeList.Add( new Node( tLayerKey, INPUT_NODE_TYPE, 0 ) );
			}

			// it could just be a sample but save input layer for proper data flow topology
			// since Input/Samples and Output/Result are two separate life cycles the Layer
			// has to be different anyway. One is destroyed for every new set of inputss. One
			// is maintained (morphs). So then, why not just show linkage to single sample test
			// patterns and not really hold the input nodes in the network layers?
			// 
			// Actually a Network Input Layer is useful since the leading node setup is the same
			// as every other layer as well as those leading set of linkages from Inputs to first Layer
			// retrievals.

			mLayerList.Add( new Layer( tLayerKey ) );
			( ( Layer ) mLayerList[ tLayerKey ] ).NodeList = mInputNodeList;
			tLayerKey++;

			mLayerList.Add( new Layer( tLayerKey ) );

			// create the Output Nodes
			// make sure that the link lists are initialized
			for( int i = 0; i < mTotalOutputNodes; i++ )
			{
				mOutputNodeList.Add( new Node( tLayerKey, OUTPUT_NODE_TYPE, mTotalInputNodes ) );
			}

			( ( Layer ) mLayerList[ tLayerKey ] ).NodeList = mOutputNodeList;
		}

		// Formal training process. pass in learning rate and error threshold
		// then adjust the link weights to have actual output match target data
		public void Train( double pLearningRate, double pErrorThreshHold )
		{
			// spin through the available samples (mod them)
			int tIndex = 0;
			int tIterations = -1;
			double tPassError = 0;
			mLearningRate = pLearningRate;
			mErrorThreshHold = pErrorThreshHold;
			do
			{
				tPassError = 0;
				for( int i = 0; i < mSampleList.Count; i++ )
				{
					tIndex = Utilities.GetRandomInt( tIndex, 0, ( mSampleList.Count - 1 ) );
					InputOneSamplePatternToNetwork2( tIndex );

					SimulateNet();
					ComputeError();
					tPassError += mNetworkError;
					if( tIterations > 0 ) // the algorithm gets stuck if no correction is made to weights from the outset
						AdjustWeights();
				}
				tIterations++;
			} while( ( ( tPassError > mErrorThreshHold ) || ( tIterations < 1 ) ) && ( tIterations < MAXIMUM_TRAINING_PASSES ) ); // do 1 token adjustment
		}

		private void ComputeError()
		{
			Node tNode;
			mNetworkError = 0.0;
			double tError = 0.0;

			for( int i = 0; i < mOutputNodeList.Count; i++ )
			{
				tNode = ( Node ) mOutputNodeList[ i ];
				tError = tNode.TargetValue - tNode.Activation;
				if( ( tError > 999999.0 ) || ( tError < -999999.0 ) )
				{
					tError = ( Utilities.GetRandomInt( i, 0, 500 ) );
				}
				// this puts a random number in tError if the above condition is met to prevent
				// an infinite loop
				tNode.OutputError = tError;
				mNetworkError += 0.5 * ( tError * tError );
			}
		}

		private void AdjustWeights()
		{
			Node tNode, tInputNode;
			ArrayList tLinkList;
			Link tLink;
			double tError;

			for( int i = 0; i < mOutputNodeList.Count; i++ )
			{
				tNode = ( Node ) mOutputNodeList[ i ];
				tError = tNode.OutputError;
				tLinkList = tNode.LinkList;
				for( int j = 0; j < tLinkList.Count; j++ )
				{
					tInputNode = ( Node ) mInputNodeList[ j ]; // knows that input nodes are in sequence
					tLink = ( Link ) tLinkList[ j ];
					tLink.LinkWeight = tLink.LinkWeight + mLearningRate * tError * tInputNode.NodeValue;
				}
			}
		}

		// The simulation is a "Surge of the input through the net and what comes out"
		// "Those characteristics measured from inputs and outputs".
		private void SimulateNet()
		{
			double tValue;
			Node tInputNode, tNetNode;
			ArrayList tLinkList;
			Link tLink;
			// each time through this loop another output layer node is calculated
			for( int i = 0; i < mOutputNodeList.Count; i++ )
			{
				tValue = 0;
				tNetNode = ( Node ) mOutputNodeList[ i ];
				tLinkList = tNetNode.LinkList;
				for( int j = 0; j < tLinkList.Count; j++ )
				{
					tLink = ( Link ) tLinkList[ j ]; // handle the particular link
					tInputNode = ( Node ) mInputNodeList[ j ];
					tValue += tLink.LinkWeight * tInputNode.NodeValue;
				}

				tNetNode.Activation = tValue;
				if( tValue >= 0.0 ) // if it were 0.0 you would have 1 weight that is as important as all the other weights
					tNetNode.NodeValue = 1.0;
				else
					tNetNode.NodeValue = -1.0;
			}
		} // end of SimulateNet

		public void ReportNetwork()
		{
			Layer tLayer;
			Node tNode;
			Link tLink;
			int i, j, k;
			for( i = 0; i < mLayerList.Count; i++ )
			{
				tLayer = ( Layer ) mLayerList[ i ];
				Console.Write( "Layer: " );
				Console.WriteLine( i.ToString() );
				for( j = 0; j < tLayer.NodeList.Count; j++ )
				{
					Console.Write( "   Node: " );
					tNode = ( Node ) tLayer.NodeList[ j ];
					Console.Write( tNode.NodeKey );
					Console.Write( "   " );
					Console.WriteLine( tNode.NodeValue );
					for( k = 0; k < tNode.mLinkList.Count; k++ )
					{
						Console.Write( "      Link: " );
						tNode = ( Node ) tLayer.NodeList[ j ];
						tLink = ( Link ) tNode.LinkList[ k ];
						Console.Write( tLink.GetKey.ToString() );
						Console.Write( "      " );
						Console.WriteLine( tLink.LinkWeight.ToString() );
					}
				}
			}

			// this is for debugging only since there are no target values
			// at this point. To generate the targets no training has occured
			// or a read from a file has taken place. Totally random numbers will
			// most probably be outside of the range 0-1.
			int m;
			for( m = 0; m < mOutputNodeList.Count; m++ )
			{
				tNode = ( Node ) mOutputNodeList[ m ];
				Console.Write( " Output Node: " );
				Console.WriteLine( m.ToString() );
				Console.WriteLine( "Value:  " + tNode.NodeValue.ToString() );
				Console.WriteLine( "Target: " + tNode.TargetValue.ToString() );
				Console.WriteLine( "Desc:   " + tNode.TargetDescription );
				Console.WriteLine( "Error:  " + tNode.OutputError.ToString() );
			}
		}

		public void RunSamplesAsInput()
		{
			// while this approach works - meaning that the Adaline network
			// can indeed recognize an input, there is an important consideration
			// that smells hot and fishy. In order to adjust weights the original 
			// network has to be present in phase space all the time. It has
			// to be running. Where are the memory capacities which is the
			// way that all other systems that learn, work. They save only the
			// questionable state, the anomaly and generate the opposite from
			// the standard state they have ingrained.

			Sample tSample;
			Node tNode;
			int tMaxIndex = 0;
			for( int i = 0; i < mSampleList.Count; i++ )
			{
				InputOneSamplePatternToNetwork2( i );
				for( int j = 0; j < mTotalInputNodes; j++ )
				{
					tNode = ( Node ) mInputNodeList[ j ];
					if( j % 5 == 0 )
						Console.WriteLine( "" );
					Console.Write( tNode.NodeValue.ToString() );
				}
				Console.WriteLine( "" );

				SimulateNet();

				tMaxIndex = GetNetworkOutputWithHighestValue();
				tSample = ( Sample ) mSampleList[ i ];
				string tSampleDescription = tSample.OutputTargetDescription;
				tNode = ( Node ) mOutputNodeList[ tMaxIndex ];
				string tOutputDescription = tNode.TargetDescription;
				Console.Write( tSampleDescription );
				Console.Write( "/" );
				Console.Write( tOutputDescription );
				Console.WriteLine( "" );
			}
		}

		public void InputOneSamplePatternToNetwork2( int pIndex ) // in Adaline change off values of 0 to -1
		{
			Node tNode;
			InputOneSamplePatternToNetwork( pIndex );

			for( int i = 0; i < mInputNodeList.Count; i++ )
			{
				tNode = ( Node ) mInputNodeList[ i ];
				if( tNode.NodeValue == 0.0 )
					tNode.NodeValue = -1.0;
			}

			for( int i = 0; i < mOutputNodeList.Count; i++ )
			{
				tNode = ( Node ) mOutputNodeList[ i ];
				if( tNode.TargetValue == 0.0 )
					tNode.TargetValue = -1.0;
			}
		}
	}
}
