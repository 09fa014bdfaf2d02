/*
 * Holds one segmented page region, its inclusive bounding coordinates and pixel matrix, and works
 * out size and ink statistics when built. Regions sort top to bottom through CompareTo, which
 * looks at Y1 alone.
 */
using System;

namespace TELROVIK
{
	/// <summary>
	/// Summary description for PageRowNumber.
	/// </summary>
	public class PageRowNumber:IComparable
	{
		public static int Counter=0;
		/// <summary>
		/// Drawn from the shared static Counter when the instance is created, so the first region
		/// gets 0.
		/// </summary>
		public int      ID=Counter++;
		public BitmapVector CharacterMatrix;
		public int X1=-1;
		public int Y1=-1;
		public int X2=-1;
		public int Y2=-1;
		public int FY1=-1;
		public int FY2=-1;
		public int BY1=-1;
		public int BY2=-1;
		public int HashIndex=-1;
		public int RowNumber=-1;
		public int Width=0;
		public int Height=0;
		public int Stride=0;
		public int BlackCount=0;
		public int TotalCount=0;
		public int PercentCount=0;
		public int Dot=0;
		public int ColumnNumber=0;
		public int VerticalProcessed=0;
		public int HorizontalFront=0;
		public int HorizontalBack=0;

		public PageRowNumber(BitmapVector pCharacterMatrix,int pX1,int pY1,int pX2,int pY2,int pBlackCount)
		{
			CharacterMatrix=pCharacterMatrix;
			X1=pX1;
			Y1=pY1;
			X2=pX2;
			Y2=pY2;
			BlackCount=pBlackCount;
			Width=X2-X1+1;
			Height=Y2-Y1+1;
			TotalCount=Width*Height;
			// A zero width or height makes these integer divisions throw.
			PercentCount=(BlackCount*100)/TotalCount;
			Stride=(Width*100)/Height;
			// Marks fully inked regions narrower than ten times their height, with both sides
			// under 200. For example, a 3×4 region with 12 black pixels gives PercentCount 100 and
			// Stride 75, so Dot becomes 1.
			if ((PercentCount==100)&&(Stride<1000))
			{
				if ((Width<200)&&(Height<200))
					this.Dot=1;
				return;
			}
		} // end of constructor PageRowNumber

		#region IComparable Members

		/// <summary>
		/// Regions with the same Y1 compare equal, whatever their X.
		/// </summary>
		public int CompareTo(object obj)
		{
			PageRowNumber pn=(PageRowNumber)obj;
			if (pn.Y1==this.Y1)
				return 0;
			if (pn.Y1<this.Y1)
				return 1;
			if (pn.Y1>this.Y1)
				return -1;
			return 0;
		}

		#endregion
	}
}
