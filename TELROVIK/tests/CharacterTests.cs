/*
 * Checks the character pipeline and the orderings used to sort page pieces. A Character built from
 * a bitmap or from a region of a BitmapVector page is expected to keep the original matrix, bind
 * its ink to the top-left corner, thin it, and reduce it to 12 by 12. The other facts build items
 * with known fields and check the order each comparer gives.
 */
using System;
using System.Collections;
using System.Drawing;
using System.IO;
using Xunit;

namespace TELROVIK.Tests
{
    public class CharacterTests
    {
        [Fact]
        public void CharacterFromARenderedLetterIsBoundThinnedAndReducedTo12x12()
        {
            // The white 60 by 60 image gets a black L: a stem 5 pixels wide from (10, 10) down 36
            // rows, and a foot 24 pixels long on rows 41 to 45.
            Bitmap aBitmap = new Bitmap(60, 60);
            using (Graphics aGraphics = Graphics.FromImage(aBitmap))
            {
                aGraphics.Clear(Color.White);
                aGraphics.FillRectangle(Brushes.Black, 10, 10, 5, 36);
                aGraphics.FillRectangle(Brushes.Black, 10, 41, 24, 5);
            }
            Character aCharacter = new Character(aBitmap);
            Assert.Equal(60, aCharacter.OriginalMatrix.Width);
            Assert.Equal(12, aCharacter.SampleMatrix.Width);
            Assert.Equal(12, aCharacter.SampleMatrix.Height);
            // The L is bound to the top left corner: its stem down the first column, its foot along
            // the last row it reaches.
            Assert.True(aCharacter.SampleMatrix.GetIndexPixel(0, 0));
            Assert.True(aCharacter.SampleMatrix.GetIndexPixel(0, 10));
            Assert.True(aCharacter.SampleMatrix.GetIndexPixel(6, 11) || aCharacter.SampleMatrix.GetIndexPixel(6, 10));
            Assert.False(aCharacter.SampleMatrix.GetIndexPixel(8, 2));
            // Thinning is expected to leave fewer black pixels than the bound matrix.
            Assert.True(aCharacter.BlackCount(aCharacter.ThinnedMatrix) < aCharacter.BlackCount(aCharacter.BoundMatrix));
            // The sample bitmap starts with ink at its corner, while the original keeps its white
            // margin.
            Assert.Equal(Color.Black.ToArgb(), aCharacter.GetSampleBitmap().GetPixel(0, 0).ToArgb());
            Assert.Equal(Color.White.ToArgb(), aCharacter.GetOriginalBitmap().GetPixel(0, 0).ToArgb());

            TextWriter aConsole = Console.Out;
            StringWriter aOutput = new StringWriter();
            Console.SetOut(aOutput);
            aCharacter.PrintSampleMatrix();
            Console.SetOut(aConsole);
            // Trim drops the final line break, so Split gives one entry per printed row.
            string[] aRows = aOutput.ToString().Trim().Split('\n');
            Assert.Equal(12, aRows.Length);
            Assert.StartsWith("1", aRows[0]);
        }

        [Fact]
        public void CharacterFromARegionOfAPageTakesOnlyThatRegion()
        {
            BitmapVector aPage = new BitmapVector(40, 20);
            for (int y = 2; y < 18; y++)
            {
                aPage.SetIndexPixel(5, y, true);
                aPage.SetIndexPixel(30, y, true);
            }
            // The asserts show the region starts at column 20 and is 20 wide, so the line at x 30
            // lands at x 10 and the line at x 5 is left out.
            Character aCharacter = new Character(aPage, 20, 40, 0, 20, 0.5);
            Assert.Equal(20, aCharacter.OriginalMatrix.Width);
            Assert.True(aCharacter.OriginalMatrix.GetIndexPixel(10, 2));
            Assert.False(aCharacter.OriginalMatrix.GetIndexPixel(5, 2));
            Assert.True(aCharacter.BoundMatrix.GetIndexPixel(0, 0));
            // Binding moves the kept line to column 0, and its rows 2 to 17 give 16 black pixels.
            Assert.Equal(16, aCharacter.BlackCount(aCharacter.BoundMatrix));
        }

        [Fact]
        public void PageRowNumbersMarkDotsAndSortByY1RowNumberAndBlackCount()
        {
            PageRowNumber aDot = new PageRowNumber(new BitmapVector(4, 4), 10, 30, 13, 33, 16);
            PageRowNumber aStem = new PageRowNumber(new BitmapVector(4, 20), 10, 5, 13, 24, 40);
            PageRowNumber aWide = new PageRowNumber(new BitmapVector(50, 4), 0, 20, 49, 23, 200);
            Assert.Equal(1, aDot.Dot);
            Assert.Equal(0, aStem.Dot);
            Assert.Equal(-1, aStem.CompareTo(aDot));
            aDot.RowNumber = 0;
            aStem.RowNumber = 2;
            aWide.RowNumber = 1;
            ArrayList aList = new ArrayList(new object[] { aDot, aStem, aWide });
            // The expected orders match the constructors' second arguments 5, 20, 30 ascending and
            // their last arguments 200, 40, 16 descending.
            aList.Sort(new PageRowNumberSort((int)PageRowNumberSort.SortOrder.Y1_Asc));
            Assert.Equal(new object[] { aStem, aWide, aDot }, aList.ToArray());
            aList.Sort(new PageRowNumberSort((int)PageRowNumberSort.SortOrder.RowNumber_Asc));
            Assert.Equal(new object[] { aDot, aWide, aStem }, aList.ToArray());
            aList.Sort(new PageRowNumberSort((int)PageRowNumberSort.SortOrder.BlackCount_Desc));
            Assert.Equal(new object[] { aWide, aStem, aDot }, aList.ToArray());
            aList.Sort(new PageRowNumberSort((int)PageRowNumberSort.SortOrder.ID_Asc));
            Assert.Equal(new object[] { aDot, aStem, aWide }, aList.ToArray());
        }

        [Fact]
        public void CoordinatesBarsAndCharacterItemsKeepTheirOrders()
        {
            ArrayList aCoordinates = new ArrayList(new object[] { new Coordinate(3, 1), new Coordinate(1, 9), new Coordinate(3, 0) });
            aCoordinates.Sort();
            Assert.Equal(new[] { "1,9", "3,0", "3,1" }, Array.ConvertAll(aCoordinates.ToArray(), c => ((Coordinate)c).X + "," + ((Coordinate)c).Y));

            // Bars that overlap in height go left to right; otherwise the higher one comes first.
            RowStatisticBar aLeft = new RowStatisticBar { X1 = 0, Y1 = 10, Y2 = 20 };
            RowStatisticBar aRight = new RowStatisticBar { X1 = 50, Y1 = 5, Y2 = 15 };
            RowStatisticBar aBelow = new RowStatisticBar { X1 = 0, Y1 = 40, Y2 = 50 };
            // The rows 10 to 20 overlap 5 to 15, so X1 0 before 50 gives −1; rows 40 to 50 overlap
            // nothing and lie lower, giving 1.
            Assert.Equal(-1, aLeft.CompareTo(aRight));
            Assert.Equal(1, aBelow.CompareTo(aRight));

            ArrayList aItems = new ArrayList();
            foreach (int aWidth in new[] { 2, 7, 4 })
                aItems.Add(new RowStatisticBar.CharacterItem { Sequence = aItems.Count, Width = aWidth });
            aItems.Sort(new CharacterItemSort((int)CharacterItemSort.SortOrder.WidthDesc));
            Assert.Equal(7, ((RowStatisticBar.CharacterItem)aItems[0]).Width);
            aItems.Sort(new CharacterItemSort((int)CharacterItemSort.SortOrder.SequenceAsc));
            Assert.Equal(2, ((RowStatisticBar.CharacterItem)aItems[0]).Width);

            CharacterStatistics aStatistics = new CharacterStatistics();
            ((CharacterStatistics.Item)aStatistics.Holes[3]).Count = 5;
            aStatistics.Holes_Initialize();
            Assert.Equal(0, ((CharacterStatistics.Item)aStatistics.Holes[3]).Count);
        }
    }
}
