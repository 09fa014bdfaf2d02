/*
 * Exercises the network classes, their samples, and the Node and Utilities helpers through xUnit
 * facts. Helpers capture console output, write text to temporary files, and put a time limit on a
 * call, so tests can check printed reports, load networks and samples from files, and catch
 * training that never stops. Console.Out and the thread culture are put back in finally blocks,
 * while the static sample sizes stay as the last network set them.
 */
using System;
using System.IO;
using Xunit;

namespace FINET.Tests
{
    /// <summary>
    /// One class, so the tests that share the static sample sizes and the console run one at a time.
    /// </summary>
    public class NetworkTests
    {
        private static string RunPrinting(Action pAction)
        {
            // Console.Out is saved first so the finally block can restore it even when the action
            // throws; otherwise later tests would keep writing into this StringWriter.
            TextWriter aConsole = Console.Out;
            StringWriter aOutput = new StringWriter();
            Console.SetOut(aOutput);
            try
            {
                pAction();
            }
            finally
            {
                Console.SetOut(aConsole);
            }
            return aOutput.ToString();
        }

        private static string WriteFile(string pText)
        {
            string aFileName = Path.GetTempFileName();
            File.WriteAllText(aFileName, pText);
            return aFileName;
        }

        private static void Finishes(Action pAction)
        {
            // Wait returns false if the action has not finished within 60000 ms, so training that
            // never meets its threshold fails the test instead of hanging the run.
            Assert.True(System.Threading.Tasks.Task.Run(pAction).Wait(60000));
        }

        [Fact]
        public void AdalineTrainedOnBitPatternsNamesEachSampleAndReports()
        {
            AdalineNetwork aNetwork = new AdalineNetwork(9, 3);
            // The blank line and the short pattern don't fit nine inputs and make no sample.
            aNetwork.CreateSampleBitPatternsFromFile(WriteFile("Plus,0,010111010\nCross,1,101010101\n\nBad,1,0101\nBar,2,000111000\n"));
            // Of the five lines, only Plus, Cross and Bar remain.
            Assert.Equal(3, aNetwork.SampleList.Count);
            aNetwork.Train(0.02, 0.001);
            // Once trained, each class name is expected to appear twice in the run output, joined
            // by a slash.
            string aRun = RunPrinting(aNetwork.RunSamplesAsInput);
            Assert.Contains("Plus/Plus", aRun);
            Assert.Contains("Cross/Cross", aRun);
            Assert.Contains("Bar/Bar", aRun);
            string aReport = RunPrinting(aNetwork.ReportNetwork);
            Assert.Contains("Layer: 1", aReport);
            Assert.Contains("Desc:   Bar", aReport);

            // One pattern with two names can't be learnt: training gives up.
            aNetwork.RemoveAllSamples();
            // Both samples share the input 010111010 but have target indices 0 and 1, so no set of
            // weights can satisfy both.
            aNetwork.CreateOneSampleBitPattern("Plus", 0, "010111010");
            aNetwork.CreateOneSampleBitPattern("Minus", 1, "010111010");
            Finishes(() => aNetwork.Train(0.02, 0.001));
        }

        [Fact]
        public void BackPropagationNetworkRefusesAWrongRegistrationCode()
        {
            Assert.Equal("invalid registration codes", Assert.Throws<Network.RegistrationException>(() => new BackPropagationNetwork(-1, 2, 1, 2, 2, 1, 0)).Message);
            Assert.Equal("invalid registration codes", Assert.Throws<Network.RegistrationException>(() => new BackPropagationNetwork(-1, "Network.xml")).Message);
        }

        [Fact]
        public void ForwardNetworkLoadedFromXmlRunsSamplesForward()
        {
            // Two inputs, one hidden layer of two nodes with a bias of 1, two outputs.
            ForwardPropagationNetwork aNetwork = new ForwardPropagationNetwork(WriteFile(
                "<NetworkTable><NetworkTable><TotalInputNodes>2</TotalInputNodes><TotalHiddenLayers>1</TotalHiddenLayers>" +
                "<TotalHiddenNodesPerLayer>2</TotalHiddenNodesPerLayer><TotalOutputNodes>2</TotalOutputNodes><BiasValue>1</BiasValue>" +
                "<NodeType>1</NodeType></NetworkTable><NetworkTable><NodeType>1</NodeType></NetworkTable>" +
                "<NetworkTable><NodeType>2</NodeType><NodeLinkList>0/0/</NodeLinkList></NetworkTable>" +
                "<NetworkTable><NodeType>2</NodeType><NodeLinkList>4/-4/</NodeLinkList></NetworkTable>" +
                "<NetworkTable><NodeType>3</NodeType><NodeLinkList>-1/4/</NodeLinkList></NetworkTable>" +
                "<NetworkTable><NodeType>3</NodeType><NodeLinkList>1/-4/</NodeLinkList></NetworkTable></NetworkTable>"));
            Assert.Equal(2, aNetwork.TotalHiddenNodesPerLayer);
            aNetwork.InputOneBitPatternToNetwork("10");
            aNetwork.ForwardPropagateInputPattern();
            // The first hidden node is the bias node and holds 1, whatever its links say.
            double aHidden = 1 / (1 + Math.Exp(-4));
            // Trace with input 10: the second hidden node sums 1·4 + 0·(−4) = 4, so aHidden ≈
            // 0.982. Output 0 sums −1 + 4·0.982 ≈ 2.93, about 0.949 after the sigmoid, and output
            // 1 sums 1 − 3.93 ≈ −2.93, about 0.051, so output 0 wins.
            Assert.Equal(0, aNetwork.GetNetworkOutputWithHighestValue());
            Assert.Equal(1 / (1 + Math.Exp(-(-1 + 4 * aHidden))), aNetwork.GetNetworkOutputWithHighestValueValue(), 6);
            Assert.Equal(1 / (1 + Math.Exp(-(1 - 4 * aHidden))), aNetwork.GetNetworkOutputValue(1), 6);

            // The XML sample holds inputs 0 and 1, targets 0 and 1, and class index 1 named Right,
            // in the "/"-terminated form that ExpandInputValueList reads.
            aNetwork.CreateSamplesFromXMLFile(WriteFile(
                "<SampleTable><SampleTable><InputValueList>0/1/</InputValueList><OutputTargetValueList>0/1/</OutputTargetValueList>" +
                "<OutputTargetIndex>1</OutputTargetIndex><OutputTargetDescription>Right</OutputTargetDescription></SampleTable></SampleTable>"), false);
            aNetwork.CreateOneSampleBitPattern("Left", 0, "10");
            string aRun = RunPrinting(aNetwork.RunSamplesAsInput);
            Assert.Contains("Right/Right", aRun);
            Assert.Contains("Left/Left", aRun);
            Assert.Equal("Left", aNetwork.GetNetworkOutputDescription(0));

            // Training runs the samples forward and sums their errors, which these weights keep
            // above the threshold: it gives up.
            Finishes(() => RunPrinting(() => aNetwork.Train(0.5, 0.0001)));
            Assert.InRange(aNetwork.NetworkError, 0.0001, 2);
        }

        [Fact]
        public void SamplesAreSetRemovedDumpedAndNotSavedUnregistered()
        {
            ForwardPropagationNetwork aNetwork = new ForwardPropagationNetwork(3, 0, 3, 2, 0);
            // Every input becomes 0.25 and every target 0.5, and then target 1 is set to 1.
            aNetwork.CreateOneBlankSamplePattern("One", 1, 0.25, 0.5);
            Sample aBlank = (Sample)aNetwork.SampleList[0];
            Assert.Equal(0.25, aBlank.GetInputValue(2));
            Assert.Equal(0.5, aBlank.GetOutputTargetValue(0));
            Assert.Equal(1, aBlank.GetOutputTargetValue(1));
            // The network setters take a sample index first, and the asserts read aBlank, so they
            // change the same Sample object that SampleList holds.
            aNetwork.SetSampleOutputTargetValue(0, 0, 0.75);
            aNetwork.SetSampleOutputDescription(0, "Uno");
            aNetwork.SetSampleInputValue(0, 2, 0.125);
            Assert.Equal(0.75, aBlank.GetOutputTargetValue(0));
            Assert.Equal(0.125, aBlank.GetInputValue(2));
            Assert.Equal("Uno", aBlank.ToString());

            // The x is neither 0 nor 1 and becomes 0, so the inputs are 1, 0 and 1.
            Sample aPattern = aNetwork.CreateOneSampleBitPattern("Two", 0, "1x1");
            Assert.Equal(0, aPattern.GetInputValue(1));
            Assert.Equal("1/0/1/", aPattern.CompressInputValueList());
            aNetwork.RemoveOneSampleByKey(aBlank.GetKey);
            Assert.Same(aPattern, aNetwork.SampleList[0]);
            Assert.Contains("Two", RunPrinting(() => aNetwork.DumpSamples(5)));

            string aFileName = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".xml");
            aNetwork.SaveSamplesToXMLFile(aFileName);
            aNetwork.SaveNetworkToXMLFile(aFileName);
            // Neither save is expected to create the file for this network.
            Assert.False(File.Exists(aFileName));
            aNetwork.RemoveOneSampleByIndex(0);
            Assert.Empty(aNetwork.SampleList);
        }

        [Fact]
        public void ExpandLinkWeightListReadsOneFieldPerLink()
        {
            Node aNode = new Node(1, 3, 3);
            // The fourth field, 9, has no link and is ignored, so the weights become 0.5, −0.25
            // and 2.
            aNode.ExpandLinkWeightList("0.5/-0.25/2/9/");
            Assert.Equal(-0.25, ((Link)aNode.LinkList[1]).LinkWeight);
            Assert.Equal(2, ((Link)aNode.LinkList[2]).LinkWeight);
            aNode.ExpandLinkWeightList("");
            Assert.Equal(0.5, ((Link)aNode.LinkList[0]).LinkWeight);
            // Trace: fields 1 and 2 are read from indexes 0 and 2, then IndexOf from 4 finds no
            // slash and returns −1, so Substring(4, −5) throws after the first two weights are
            // already 1 and 2.
            Assert.Throws<ArgumentOutOfRangeException>(() => aNode.ExpandLinkWeightList("1/2/"));

            // The weights come back the same where the decimal separator is a comma.
            System.Globalization.CultureInfo aCulture = System.Globalization.CultureInfo.CurrentCulture;
            System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("de-DE");
            try
            {
                aNode.ExpandLinkWeightList("0.5/-0.25/2/");
                Node aCopy = new Node(1, 3, 3);
                aCopy.ExpandLinkWeightList(aNode.CompressLinkWeightList());
                Assert.Equal(-0.25, ((Link)aCopy.LinkList[1]).LinkWeight);
            }
            finally
            {
                System.Threading.Thread.CurrentThread.CurrentCulture = aCulture;
            }
        }

        [Fact]
        public void GetRandomIntNeverRepeatsTheLastPick()
        {
            int aPrevious = 0;
            for (int a = 0; a < 100; a++)
            {
                // With only 0 and 1 in range, the picks are expected to alternate on all 100
                // draws.
                int aPick = Utilities.GetRandomInt(aPrevious, 0, 1);
                Assert.NotEqual(aPrevious, aPick);
                aPrevious = aPick;
            }
        }
    }
}
