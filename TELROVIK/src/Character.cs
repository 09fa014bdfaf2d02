/*
 * Turns a segmented glyph into fixed-size binary matrices that can be stored or classified. Each
 * constructor takes a new ID from the shared static counter and builds the neighbourhood grid and
 * rule table. Most constructors then crop the input to a square bounding box (BindCharacter) and
 * run ProcessBoundSample. That method shrinks anything larger than ReducedStride, thins it in one
 * neighbourhood pass, crops it, reduces it to 12×12 and crops once more. Each stage is kept in its
 * own field so it can be printed or turned into a Bitmap. The thinning helpers share kGrid, so
 * GetGrid must fill it before CheckLine and GetString read it.
 */
using System;
using System.Drawing;

namespace TELROVIK
{
	/// <summary>
	/// Character class stores the pixels of the character and can be
	/// stored in a data base or used for classification
	/// </summary>
	public sealed class Character
	{

		#region Constructor
		/// <summary>
		/// Shared by all instances: each constructor copies the current value into mCharacterID and
		/// then increments it, so IDs start at 1 and follow construction order.
		/// </summary>
		public static int nID=1;

		private int mCharacterID;

		private BitmapVector mOriginalMatrix;

		private BitmapVector mBoundMatrix;

		private BitmapVector mThinnedMatrix;

		private BitmapVector mSampleMatrix;

		/// <summary>
		/// ProcessBoundSample down-samples a bound matrix wider or taller than this to a square of
		/// this size before thinning; for example, a 40×30 bound glyph becomes 24×24.
		/// </summary>
		private int mReducedStride=24;

		/// <summary>
		/// ThinCharacter returns its input unthinned when both sides are at most this value;
		/// DownSample reduces to a literal 12 whatever this holds.
		/// </summary>
		private int mSampleStride=12;

		/// <summary>
		/// Side of kGrid. GetGrid, CheckLine and GetString address cells 0 to 4 directly, so they
		/// assume the value 5.
		/// </summary>
		private int mThinGridSize=5;

		private Font mFont;

		/// <summary>
		/// Scratch neighbourhood reused by every GetGrid call; its contents always belong to the
		/// pixel most recently passed to GetGrid.
		/// </summary>
		private BitmapVector kGrid;

		/// <summary>
		/// BreakSampleMatrix edits only samples whose trimmed target text is empty or is found in
		/// this string.
		/// </summary>
		private string mBrokenCharacters="!=ij:;?;%";

		/// <summary>
		/// Passed to the BitmapVector constructor when a Bitmap is converted; the constructors that
		/// take no brightness leave it at 0.5.
		/// </summary>
		private double mBrightness=0.5;

		private char mTargetOutputASCIIValue=' ';

		private float mTargetOutputValue=0;

		private int mCharacterType=0;

		private int mNeuralNetworkSampleID=0; 

		private int mCharacterBlackCount=0;

		/// <summary>
		/// Values for CharacterType; that field starts at 0, which equals UPPER_CASE_CHARACTER.
		/// </summary>
		public static int UPPER_CASE_CHARACTER=0;

		public static int LOWER_CASE_CHARACTER=1;

		public static int NUMERIC_CHARACTER=2;

		public static int SYMBOL_CHARACTER=3;

		public static int UNKNOWN_CHARACTER=4;

		public static int MICR_CODE_CHARACTER=5;



		/// <summary>
		/// Creates a character instance that contains the bitmap vector
		/// representation of a blank character.
		/// </summary>
		public Character(double pBrightness)
		{
			// Runs no pipeline: all four stages start as 1×1 blank matrices until a glyph is
			// processed.
			mBrightness=pBrightness;
			mCharacterID=Character.nID;
			Character.nID++;
			mFont=new Font("Arial",8,FontStyle.Underline);
			mTargetOutputASCIIValue=' ';
			mOriginalMatrix=new BitmapVector(1,1);
			mBoundMatrix=new BitmapVector(1,1);
			mThinnedMatrix=new BitmapVector(1,1);
			mSampleMatrix=new BitmapVector(1,1);
			InitializeGrid();
		} // end of constructor Character


		/// <summary>
		/// Constructor takes an original matrix that was segmented from
		/// a character image and if necessary reduces the number of pixels
		/// to a default size and removes white space
		/// </summary>
		/// <param name="pSegmentMatrix">Matrix to be character bound</param>
		public Character(BitmapVector pSegmentMatrix,double pBrightness)
		{
			mBrightness=pBrightness;
			mCharacterID=Character.nID;
			Character.nID++;
			InitializeGrid();

			// The matrix is treated as already bound and is not cropped. The original and bound
			// fields refer to the same object, so a down-sample in ProcessBoundSample replaces
			// only the bound one.
			mOriginalMatrix=pSegmentMatrix;
			mBoundMatrix=pSegmentMatrix;
			ProcessBoundSample();
		} // end of constructor Character

	
		/// <summary>
		/// Constructor takes bitmap vectors copies only that part of the bitmap vector between the
		/// left, right, top and bottom coordinates
		/// </summary>
		public Character(BitmapVector pSegmentMatrix,int pLeft,int pRight,int pTop,int pBottom,double pBrightness)
		{
			mBrightness=pBrightness;
			int col=0;
			int row=0;
			
			mCharacterID=Character.nID;
			Character.nID++;
			InitializeGrid();
			// The font point size is taken from the window width; for example, pLeft 10 and pRight
			// 26 give 16.
			mFont=new Font("Arial",pRight-pLeft,FontStyle.Underline);
			mTargetOutputASCIIValue=' ';
			// Copies the half-open window [pLeft,pRight)×[pTop,pBottom) to the origin of a new
			// matrix. col and row track the destination while x and y walk the source, so with
			// pLeft 5 and pTop 3 the source pixel (5,3) lands at (0,0).
			mOriginalMatrix=new BitmapVector(pRight-pLeft,pBottom-pTop);
			for (int y=pTop;y<pBottom;y++)
			{
				for (int x=pLeft;x<pRight;x++)
				{
					if (pSegmentMatrix.GetIndexPixel(x,y))
						mOriginalMatrix.SetIndexPixel(col,row,true);
					col++;
				}
				col=0;
				row++;
			}
			mBoundMatrix=BindCharacter(mOriginalMatrix);
			ProcessBoundSample();
}     // end of constructor Character
		

		/// <summary>
		/// Constructor reads sample image and reduces the number of pixels
		/// to a default size and removes white space
		/// </summary>
		public Character(Bitmap pBitmap,char pTargetOutputASCIIValue,Font pFont)
		{
		// Any exception raised while converting or processing is caught and ignored, so the
		// instance keeps whatever stages were assigned before the failure.
		try
		{
			mCharacterID=Character.nID;
			Character.nID++;
			mFont=pFont;
			InitializeGrid();
			mTargetOutputASCIIValue=pTargetOutputASCIIValue;
			// Brightness is not a parameter here, so the conversion uses the field's initial 0.5.
			mOriginalMatrix=new BitmapVector(pBitmap,mBrightness);
			mBoundMatrix=BindCharacter(mOriginalMatrix);
			ProcessBoundSample();
			// Runs last because it edits the finished mSampleMatrix according to the known target
			// character.
			BreakSampleMatrix(pTargetOutputASCIIValue.ToString());
			}
			catch(System.Exception e)
			{
			}
		} // end of constructor Character


		/// <summary>
		/// Constructor reads sample image and reduces the number of pixels
		/// to a default size and removes white space
		/// </summary>
		public Character(Bitmap pBitmap)
		{
			mCharacterID=Character.nID;
			Character.nID++;
			mTargetOutputASCIIValue=' ';
			InitializeGrid();
			mOriginalMatrix=new BitmapVector(pBitmap,mBrightness);
			mBoundMatrix=BindCharacter(mOriginalMatrix);
			ProcessBoundSample();
		} // end of constructor Character
		#endregion Constructor


		#region ClearBitmaps
		/// <summary>
		/// Replaces all four stages with 1×1 blanks while keeping the ID, labels and font.
		/// </summary>
		public void ClearBitmaps()
		{
			mOriginalMatrix=new BitmapVector(1,1);
			mBoundMatrix=new BitmapVector(1,1);
			mThinnedMatrix=new BitmapVector(1,1);
			mSampleMatrix=new BitmapVector(1,1);
		}
		#endregion ClearBitmaps


		#region ProcessBoundSample
		/// <summary>
		/// ProcessSample takes the bound character, thins it and down samples
		/// to a smaller matrix for storage/classification
		/// Before calling this method, the character must already be bound
		/// </summary>
		string [] sRules = new String[21];

		/// <summary>
		/// Creates kGrid and fills sRules with 3×3 patterns read row by row, where '1' needs a set
		/// pixel, '0' a clear one and 'X' accepts either. Run20Rules tries only indices 1 to 20, so
		/// entry 0 is never matched. Every constructor calls this method before any thinning can
		/// run.
		/// </summary>
		private void InitializeGrid()
		{
			kGrid=new BitmapVector(mThinGridSize,mThinGridSize);
			sRules[0]  =   "999999999";
			sRules[1]  =   "1X011011X";
			sRules[2]  =   "11X1101X0";
			sRules[3]  =   "111X1100X";
			sRules[4]  =   "11111XX00";
			sRules[5]  =   "1X0110X00";
			sRules[6]  =   "11XX10000";
			sRules[7]  =   "111110111";
			sRules[8]  =   "111111101";
			sRules[9]  =   "X001101X0";
			sRules[10] =   "000X1011X";
			sRules[11] =   "X1101X000";
			sRules[12] =   "0X101100X";
			sRules[13] =   "00001XX11";
			sRules[14] =   "00X0110X1";
			sRules[15] =   "111011111";
			sRules[16] =   "101111111";
			sRules[17] =   "0X1011X11";
			sRules[18] =   "X110110X1";
			sRules[19] =   "00XX11111";
			sRules[20] =   "X0011X111";
		}


		/// <summary>
		/// Installs the given matrix as the bound stage without cropping it, then rebuilds the
		/// thinned and sample stages from it.
		/// </summary>
		public void ProcessSample(BitmapVector pSegmentMatrix)
		{
			mBoundMatrix=pSegmentMatrix;
			ProcessBoundSample();
		}


		/// <summary>
		/// Each stage is re-cropped so the next one starts at the top-left of a square. The second
		/// ThinCharacter call always receives the 12×12 sample, which it returns unthinned while
		/// SampleStride is at least 12. The final BindCharacter gives a 12×12 matrix whenever the
		/// content's bounding square is 12 or smaller.
		/// </summary>
		public void ProcessBoundSample()
		{
			if ((mBoundMatrix.Width>mReducedStride)||(mBoundMatrix.Height>mReducedStride))
			{
				mBoundMatrix=DownSampleCharacter(mBoundMatrix,mReducedStride);
			}
			mThinnedMatrix=ThinCharacter(mBoundMatrix);
			mThinnedMatrix=BindCharacter(mThinnedMatrix);
			DownSample();
			mSampleMatrix		=ThinCharacter(mSampleMatrix);
			mSampleMatrix	=BindCharacter(mSampleMatrix);
		}
		#endregion ProcessBoundSample

		
		#region Character Bounding Functions
		/// <summary>
		/// Crops to the bounding box of the set pixels and copies it to the top-left of a square
		/// whose side is the box's larger side, but at least 12. For example, pixels spanning x
		/// 3–20 and y 5–14 give an 18×10 box copied into 18×18, while a 5×8 box goes into 12×12.
		/// For a blank input BindX1 returns Width and BindX2 returns -1, so both sizes go negative,
		/// the copy loops never run and a blank 12×12 matrix is returned.
		/// </summary>
		public BitmapVector BindCharacter(BitmapVector pUnboundMatrix)
		{
			int col=0;
			int row=0;
			BitmapVector lBitmap;
			int lX1=BindX1(pUnboundMatrix);
			int lX2=BindX2(pUnboundMatrix);
			int lY1=BindY1(pUnboundMatrix);
			int lY2=BindY2(pUnboundMatrix);
			int lHeight=lY2-lY1+1;
			int lWidth=lX2-lX1+1;
			if (lWidth>lHeight)
				lHeight=lWidth;
			else
				lWidth=lHeight;

			if ((lWidth<=12)||(lHeight<=12))
				lBitmap=new BitmapVector(12,12);
			else
				lBitmap=new BitmapVector(lWidth,lHeight);
			
			col=0;
			row=0;
			for (int y=lY1;y<=lY2;y++)
			{
				for (int x=lX1;x<=lX2;x++)
				{
					if (pUnboundMatrix.GetIndexPixel(x,y))					
						lBitmap.SetIndexPixel(col,row,true);
					col++;
				}
				col=0;
				row++;
			}
			return lBitmap;
		} // end of Bindcharacter


		/// <summary>
		/// Returns the leftmost column that holds a set pixel, or Width when none does.
		/// </summary>
		private int BindX1(BitmapVector pMatrix)
		{
			bool lBlank=true;
			int lX1=0;
			do
			{
				for (int lY1=0;lY1<pMatrix.Height;lY1++)
				{
					if (pMatrix.GetIndexPixel(lX1,lY1))
						lBlank=false;
				}
				if (lBlank==true)
					lX1++;
			}
			while ((lX1<pMatrix.Width)&&(lBlank!=false));
			return lX1;
		} // end of BindX1

		/// <summary>
		/// Returns the topmost row that holds a set pixel, or Height when none does.
		/// </summary>
		private int BindY1(BitmapVector pMatrix)
		{
			bool lBlank=true;
			int lY1=0;
			do
			{
				for (int lX1=0;lX1<pMatrix.Width;lX1++)
				{
					if (pMatrix.GetIndexPixel(lX1,lY1))
						lBlank=false;
				}
				if (lBlank==true)
					lY1++;
			}
			while ((lY1<pMatrix.Height)&&(lBlank!=false));
			return lY1;
		} // end of BindY1

		/// <summary>
		/// Scans upward from the bottom and returns the lowest row that holds a set pixel, or -1
		/// when none does.
		/// </summary>
		private int BindY2(BitmapVector pMatrix)
		{
			bool lBlank=true;
			int lY2=pMatrix.Height-1;
			do
			{
				for (int lX2=0;lX2<pMatrix.Width;lX2++)
				{
					if (pMatrix.GetIndexPixel(lX2,lY2))
						lBlank=false;
				}
				if (lBlank==true)
					lY2--;
			}
			while ((lY2>=0)&&(lY2<pMatrix.Height)&&(lBlank!=false));
			return lY2;
		} // end of BindY2
	

		/// <summary>
		/// Scans leftward from the right edge and returns the rightmost column that holds a set
		/// pixel, or -1 when none does.
		/// </summary>
		private int BindX2(BitmapVector pMatrix)
		{
			bool lBlank=true;
			int lX2=pMatrix.Width-1;
			do
			{
				for (int lY2=0;lY2<pMatrix.Height;lY2++)
				{
					if (pMatrix.GetIndexPixel(lX2,lY2))
						lBlank=false;
				}
				if (lBlank==true)
					lX2--;
			}
			while ((lX2>=0)&&(lX2<pMatrix.Width)&&(lBlank!=false));
			return lX2;
		} // end of BindX2
		#endregion Character Bounding Functions


		#region DownSampleCharacter
		/// <summary>
		/// Down-samples the bound matrix even when it is already small enough; in that case
		/// DownSampleCharacter just copies it to the top-left of a ReducedStride square.
		/// </summary>
		public void ReduceExtraLargeCharacter()
		{
			mBoundMatrix=DownSampleCharacter(mBoundMatrix,mReducedStride);
		} // end of DownSampleCharacter


		/// <summary>
		/// Shifts the leading block of columns, from 0 through the first blank column, toward the
		/// middle; columns after that blank column are not copied. For example, with width 12 and
		/// columns 0–4 set, the first blank column is 5 and toX = (11-5)/2 = 3, so the content
		/// lands on columns 3–7. The input is returned unchanged when column 0 is blank, or when no
		/// column is blank, because (Width-1-Width)/2 truncates to 0.
		/// </summary>
		private BitmapVector CenterHorizontally(BitmapVector pSourceMatrix)
		{
			BitmapVector MoveMatrix=new BitmapVector(pSourceMatrix.Width,pSourceMatrix.Height);
			int moveX=FindFirstBlankColumn(pSourceMatrix);
			if (moveX==0)
				return pSourceMatrix;

			int toX=0;
			toX=(pSourceMatrix.Width-1-moveX)/2;

			int toY=0;
			if (toX==0)
				return pSourceMatrix;
			for (int sRow=0;sRow<=moveX;sRow++)
			{
				for (int col=0;col<pSourceMatrix.Height;col++)
				{
					if (pSourceMatrix.GetIndexPixel(sRow,col))
						MoveMatrix.SetIndexPixel(toX,toY,true);
					toY++;
				}
				toY=0;
				toX++;
			}
			return MoveMatrix;
		} // end of CenterHorizontally


		/// <summary>
		/// Does the same as CenterHorizontally along rows: here moveX is the first blank row, toX
		/// the target row and toY the column.
		/// </summary>
		private BitmapVector CenterVertically(BitmapVector pSourceMatrix)
		{
			BitmapVector MoveMatrix=new BitmapVector(pSourceMatrix.Width,pSourceMatrix.Height);
			int moveX=FindFirstBlankRow(pSourceMatrix);
			if (moveX==0)
				return pSourceMatrix;

			int toX=0;
			toX=(pSourceMatrix.Height-1-moveX)/2;

			int toY=0;
			if (toX==0)
				return pSourceMatrix;
			for (int sRow=0;sRow<=moveX;sRow++)
			{
				for (int col=0;col<pSourceMatrix.Width;col++)
				{
					if (pSourceMatrix.GetIndexPixel(col,sRow))
						MoveMatrix.SetIndexPixel(toY,toX,true);
					toY++;
				}
				toY=0;
				toX++;
			}
			return MoveMatrix;
		} // end of CenterVertically


		/// <summary>
		/// Returns the leftmost column with no set pixel, or Width when every column has one. Here
		/// row is the x being tested and col runs over y; for example, columns 0–4 inked and column
		/// 5 blank gives 5.
		/// </summary>
		private int FindFirstBlankColumn(BitmapVector pMatrix)
		{
			int blankCount;
			int row=0;
			int blankLine=pMatrix.Width;
			int startCol=0;
			int endCol=pMatrix.Height;
			do
			{
				blankCount=0;
				for (int col=startCol;col<endCol;col++)
				{
					if (pMatrix.GetIndexPixel(row,col))
					{
						blankCount++;
					}
				}
				if (blankCount>0)
					row++;
			}
			while ((blankCount>0)&&(row<blankLine));
			return row;
		} // end of FindFirstBlankColumn


		/// <summary>
		/// Returns the topmost row with no set pixel, or Height when every row is inked; here col
		/// is the y being tested and row runs over x. BreakSampleMatrix uses the result as the
		/// count of leading inked rows.
		/// </summary>
		private int FindFirstBlankRow(BitmapVector pMatrix)
		{
			int blankCount;
			int startRow=0;
			int endRow=pMatrix.Width;
			int col=0;
			int blankLine=pMatrix.Height;
			do
			{
				blankCount=0;
				for (int row=startRow;row<endRow;row++)
				{
					if (pMatrix.GetIndexPixel(row,col))
					{
						blankCount++;
					}
				}
				if (blankCount>0)
					col++;
			}
			while ((blankCount>0)&&(col<blankLine));
			return col;
		} // end of FindFirstBlankRow
		#endregion DownSampleCharacter


		#region ThinCharacter
		/// <summary>
		/// Makes one pass, rows top to bottom and columns right to left. Each set pixel is judged
		/// against the unmodified result, while deletions go to matrix. In effect, the lower pixel
		/// of a vertical two-pixel pair whose 4-row, 3-column window matches X0X111111X0X is
		/// removed and the upper one kept. Failing that, the right pixel of a matching horizontal
		/// pair is removed and the left one kept. A pixel on neither pattern is removed when its
		/// 3×3 kernel matches one of rules 1 to 20.
		/// </summary>
		public BitmapVector ThinCharacter(BitmapVector pArray)
		{
			int count=0;
			char [] charValue=new char[9];
			char [] pixelArray=new char[12];
			char [] otherArray=new char[12];
			string lKernal="";
			int iVertical;
			int iHorizontal;
			string lVertical="";
			string lHorizontal="";
			bool lAccept;
			BitmapVector matrix=new BitmapVector(pArray.Width,pArray.Height);
			BitmapVector result=new BitmapVector(pArray.Width,pArray.Height);
			int maxRows=pArray.Height;
			int maxCols=pArray.Width;
			int i,j;
			for (i=0;i<maxRows;i++)
			{
				for (j=0;j<maxCols;j++)
				{
					matrix.SetIndexPixel(j,i,pArray.GetIndexPixel(j,i));
					result.SetIndexPixel(j,i,pArray.GetIndexPixel(j,i));
				}
			}
			// A matrix no larger than SampleStride on both sides comes back as an unchanged copy.
			if ((result.Width<=mSampleStride)&&(result.Height<=mSampleStride))
				return result;

			// So does a glyph with at most 7 horizontal runs of two or more pixels (see
			// BlackCountHorizontal).
			int blackCount=BlackCountHorizontal(result);
			if (blackCount<=7)
				return result;
			
			int rows=result.Height;
			int cols=result.Width;
		
			try
			{
			count=0;
			for (int rIndex=0;rIndex<rows;rIndex++)
			{
				for (int cIndex=(cols-1);cIndex>=0;cIndex--)
				{
					if (result.GetIndexPixel(cIndex,rIndex))
					{
						lAccept=false;
						// GetGrid overwrites the shared kGrid, so CheckLine and GetString must
						// read it here, before the next pixel is visited.
						GetGrid(result,cIndex,rIndex);
						iVertical=CheckLine(kGrid,VERTICAL_LINE);
						iHorizontal=CheckLine(kGrid,HORIZONTAL_LINE);
						lKernal=GetString(kGrid,KERNAL_SEGMENT);
						lVertical=GetString(kGrid,iVertical);
						lHorizontal=GetString(kGrid,iHorizontal);
						// A pair classification stands only when the full window matches;
						// otherwise it is downgraded to NOT, so the later branches treat the pixel
						// as lying on no pair.
						if ((iVertical==VERTICAL_TOP)||(iVertical==VERTICAL_BOTTOM))
						{
							if (!Matched(lVertical,"X0X111111X0X"))
								iVertical=VERTICAL_NOT;
						}
						if ((iHorizontal==HORIZONTAL_LEFT)||(iHorizontal==HORIZONTAL_RIGHT))
						{
							if (!Matched(lHorizontal,"X11X0110X11X"))
								iHorizontal=HORIZONTAL_NOT;
						}
					
						// A matched BOTTOM pixel is the upper one of its vertical pair and is
						// kept; lAccept records that a decision was made, so the horizontal tests
						// below leave the pixel alone.
						if ((iVertical==VERTICAL_BOTTOM)&&
						    (Matched(lVertical,"X0X111111X0X")))
							lAccept=true;
				
						// A matched TOP pixel is the lower one of its pair and is cleared in
						// matrix.
						if ((iVertical==VERTICAL_TOP)&&
						    (Matched(lVertical,"X0X111111X0X"))
						    &&(lAccept==false))
						{
							matrix.SetIndexPixel(cIndex,rIndex,false);
							count++;
							lAccept=true;
						}
							
						if (iVertical==VERTICAL_BOTTOM)
						{
							if ((Matched(lVertical,"000010110100"))||
						    (Matched(lVertical,"000010011001")))
								lAccept=true;
						}

						if (iVertical==VERTICAL_TOP)
						{
							if ((Matched(lVertical,"100110010000"))||
						    (Matched(lVertical,"001011010000")))
								lAccept=true;
						}
							
						if ((iVertical==VERTICAL_TOP)||(iVertical==VERTICAL_BOTTOM))
						{
							if (lAccept==false)
							{
								if (Run20Rules(lKernal)) 
								{
									matrix.SetIndexPixel (cIndex,rIndex,false);
									count++;
								}
								lAccept=true;
							} 
						}
			
						// Horizontal pairs follow the same scheme: the left pixel (RIGHT) is kept
						// and the right pixel (LEFT) is cleared, but only when no vertical
						// decision was made.
						if ((iHorizontal==HORIZONTAL_RIGHT)&&
						    (Matched(lHorizontal,"X11X0110X11X")))
							lAccept=true;

						if ((iHorizontal==HORIZONTAL_LEFT)&&
						    (Matched(lHorizontal,"X11X0110X11X"))&&
						    (lAccept==false))
						{
							matrix.SetIndexPixel (cIndex,rIndex,false);
							count++;
							lAccept=true;
						}

						if (iHorizontal==HORIZONTAL_RIGHT)
						{
							if ((Matched(lHorizontal,"000001100011"))||
						     (Matched (lHorizontal,"001101100000")))
								lAccept=true;
						}

						if (iHorizontal==HORIZONTAL_LEFT)
						{
							if ((Matched(lHorizontal,"000001101100"))||
						     (Matched (lHorizontal,"110001100000")))
								lAccept=true;
						}
							
						if ((iHorizontal==HORIZONTAL_LEFT)||
							(iHorizontal==HORIZONTAL_RIGHT))
						{
							if (lAccept==false)
							{
								if (Run20Rules(lKernal))
								{
									matrix.SetIndexPixel (cIndex,rIndex,false);
									count++;
								}
								lAccept=true;
							}
						}
						
						// A pixel on no two-pixel run in either direction falls back to the 3×3
						// rule table.
						if ((iVertical==VERTICAL_NOT)&&
						    (iHorizontal==HORIZONTAL_NOT)&&
						    (lAccept==false))
						{
							if (Run20Rules(lKernal))
							{
								matrix.SetIndexPixel (cIndex,rIndex,false);
								count++;
							}
							lAccept=true;
						}
					}
				}
			}

			// Applies the deletions. matrix started as a copy of result and was only ever cleared,
			// so result ends equal to matrix.
			for (int i0=0;i0<rows;i0++)
			{
				for (int j0=0;j0<cols;j0++)
				{
					if (result.GetIndexPixel(j0,i0) && (!matrix.GetIndexPixel(j0,i0)))
					{
						result.SetIndexPixel(j0,i0,false);
					}
				}
			}
			}
			catch (System.Exception e)
			{}
			return result;
		} // end of ThinCharacter


		/// <summary>
		/// Copies the 5×5 neighbourhood centred on (x,y) into kGrid, with the pixel itself at
		/// (2,2). kGrid is cleared first, so cells outside pMatrix read as blank; at (0,0), for
		/// example, only the lower-right 3×3 of kGrid can be set. The centre is copied without a
		/// bounds check, so (x,y) must lie inside pMatrix.
		/// </summary>
		public void GetGrid(BitmapVector pMatrix,int x,int y)
		{
			int Width=pMatrix.Width;
			int Height=pMatrix.Height;
			kGrid.ClearBitmapVector();
			if ((x-2>=0)&&(y-2>=0))
			{
				kGrid.SetIndexPixel(0,0,pMatrix.GetIndexPixel(x-2,y-2));
			}
			if ((x-1>=0)&&(y-2>=0))
			{
				kGrid.SetIndexPixel(1,0,pMatrix.GetIndexPixel(x-1,y-2));
			}
			if ((y-2>=0))
			{
				kGrid.SetIndexPixel(2,0,pMatrix.GetIndexPixel(x,y-2));
			}
			if ((x+1<Width)&&(y-2>=0))
			{
				kGrid.SetIndexPixel(3,0,pMatrix.GetIndexPixel(x+1,y-2));
			}
			if ((x+2<Width)&&(y-2>=0))
			{
				kGrid.SetIndexPixel(4,0,pMatrix.GetIndexPixel(x+2,y-2));
			}
			if ((x-2>=0)&&(y-1>=0))
			{
				kGrid.SetIndexPixel(0,1,pMatrix.GetIndexPixel(x-2,y-1));
			}
			if ((x-1>=0)&&(y-1>=0))
			{
				kGrid.SetIndexPixel(1,1,pMatrix.GetIndexPixel(x-1,y-1));
			}
			if ((y-1>=0))
			{
				kGrid.SetIndexPixel(2,1,pMatrix.GetIndexPixel(x,y-1));
			}
			if ((x+1<Width)&&(y-1>=0))
			{
				kGrid.SetIndexPixel(3,1,pMatrix.GetIndexPixel(x+1,y-1));
			}
			if ((x+2<Width)&&(y-1>=0))
			{
				kGrid.SetIndexPixel(4,1,pMatrix.GetIndexPixel(x+2,y-1));
			}
			if ((x-2>=0))
			{
				kGrid.SetIndexPixel(0,2,pMatrix.GetIndexPixel(x-2,y));
			}
			if ((x-1>=0))
			{
				kGrid.SetIndexPixel(1,2,pMatrix.GetIndexPixel(x-1,y));
			}
				kGrid.SetIndexPixel(2,2,pMatrix.GetIndexPixel(x,y));
			if ((x+1<Width))
			{
				kGrid.SetIndexPixel(3,2,pMatrix.GetIndexPixel(x+1,y));
			}
			if ((x+2<Width))
			{
				kGrid.SetIndexPixel(4,2,pMatrix.GetIndexPixel(x+2,y));
			}
			if ((x-2>=0)&&(y+1<Height))
			{
				kGrid.SetIndexPixel(0,3,pMatrix.GetIndexPixel(x-2,y+1));
			}
			if ((x-1>=0)&&(y+1<Height))
			{
				kGrid.SetIndexPixel(1,3,pMatrix.GetIndexPixel(x-1,y+1));
			}
			if ((y+1<Height))
			{
				kGrid.SetIndexPixel(2,3,pMatrix.GetIndexPixel(x,y+1));
			}
			if ((x+1<Width)&&(y+1<Height))
			{
				kGrid.SetIndexPixel(3,3,pMatrix.GetIndexPixel(x+1,y+1));
			}
			if ((x+2<Width)&&(y+1<Height))
			{
				kGrid.SetIndexPixel(4,3,pMatrix.GetIndexPixel(x+2,y+1));
			}
			if ((x-2>=0)&&(y+2<Height))
			{
				kGrid.SetIndexPixel(0,4,pMatrix.GetIndexPixel(x-2,y+2));
			}
			if ((x-1>=0)&&(y+2<Height))
			{
				kGrid.SetIndexPixel(1,4,pMatrix.GetIndexPixel(x-1,y+2));
			}
			if ((y+2<Height))
			{
				kGrid.SetIndexPixel(2,4,pMatrix.GetIndexPixel(x,y+2));
			}
			if ((x+1<Width)&&(y+2<Height))
			{
				kGrid.SetIndexPixel(3,4,pMatrix.GetIndexPixel(x+1,y+2));
			}
			if ((x+2<Width)&&(y+2<Height))
			{
				kGrid.SetIndexPixel(4,4,pMatrix.GetIndexPixel(x+2,y+2));
			}
		} // end of GetGrid


		/// <summary>
		/// Serialises part of kGrid row by row as '1'/'0' text. KERNAL_SEGMENT gives the centre 3×3
		/// (9 characters). VERTICAL_TOP or VERTICAL_BOTTOM give rows 0–3 or 1–4 of columns 1–3, and
		/// HORIZONTAL_LEFT or HORIZONTAL_RIGHT give columns 0–3 or 1–4 of rows 1–3 (12 characters
		/// each). Any other code, including the NOT values, gives an empty string.
		/// </summary>
		public string GetString(BitmapVector pGrid,int pLine)
		{
			string lString="";
			if (pLine==KERNAL_SEGMENT)
			{
				lString="";
				for (int y=1;y<=3;y++)
				{
					for (int x=1;x<=3;x++)
					{
						if (pGrid.GetIndexPixel(x,y))
							lString+="1";
						else
							lString+="0";
					}
				}
			}
			if (pLine==VERTICAL_TOP)
			{
				lString="";
				for (int y=0;y<=3;y++)
				{
					for (int x=1;x<=3;x++)
					{
						if (pGrid.GetIndexPixel(x,y))
							lString+="1";
						else
							lString+="0";
					}
				}
			}
			if (pLine==VERTICAL_BOTTOM)
			{
				lString="";
				for (int y=1;y<=4;y++)
				{
					for (int x=1;x<=3;x++)
					{
						if (pGrid.GetIndexPixel(x,y))
							lString+="1";
						else
							lString+="0";
					}
				}
			}
			if (pLine==HORIZONTAL_LEFT)
			{
				lString="";
				for (int y=1;y<=3;y++)
				{
					for (int x=0;x<=3;x++)
					{
						if (pGrid.GetIndexPixel(x,y))
							lString+="1";
						else
							lString+="0";
					}
				}
			}
			if (pLine==HORIZONTAL_RIGHT)
			{
				lString="";
				for (int y=1;y<=3;y++)
				{
					for (int x=1;x<=4;x++)
					{
						if (pGrid.GetIndexPixel(x,y))
							lString+="1";
						else
							lString+="0";
					}
				}
			}
			return lString;
		} // end of GetString


		/// <summary>
		/// Reads the five cells through the centre, along row 2 for HORIZONTAL_LINE and along
		/// column 2 otherwise, naming them a to e from the low index. A two-pixel run ending at the
		/// centre (a clear, b and c set, d clear) is LEFT or TOP. One starting at the centre (b
		/// clear, c and d set, e clear) is RIGHT or BOTTOM, and anything else is NOT. For example,
		/// column values 0,1,1,0,1 give VERTICAL_TOP, since e is not checked in that case. A pLine
		/// that is neither line code returns 0.
		/// </summary>
		public int CheckLine(BitmapVector pGrid,int pLine)
		{
			bool a,b,c,d,e;
			int line=0;
			int LINE_TYPE=0;
			if (pLine==HORIZONTAL_LINE)
			{
				a=pGrid.GetIndexPixel(0,2);
				b=pGrid.GetIndexPixel(1,2);
				c=pGrid.GetIndexPixel(2,2);
				d=pGrid.GetIndexPixel(3,2);
				e=pGrid.GetIndexPixel(4,2);
			}
			else
			{
				a=pGrid.GetIndexPixel(2,0);
				b=pGrid.GetIndexPixel(2,1);
				c=pGrid.GetIndexPixel(2,2);
				d=pGrid.GetIndexPixel(2,3);
				e=pGrid.GetIndexPixel(2,4);
			}
			if ((a==false)&&(b!=false)&&(c!=false)&&(d==false))
			{ 
				line=1;
			}
			else if (b==false)
			{ 
				if ((c!=false)&&(d!=false)&&(e==false))
				{
					line=2;
				}
			}

			if ((pLine==HORIZONTAL_LINE)&&(line==0))
				LINE_TYPE=HORIZONTAL_NOT;

			if ((pLine==HORIZONTAL_LINE)&&(line==1))
				LINE_TYPE=HORIZONTAL_LEFT;

			if ((pLine==HORIZONTAL_LINE)&&(line==2))
				LINE_TYPE=HORIZONTAL_RIGHT;

			if ((pLine==VERTICAL_LINE)&&(line==0))
				LINE_TYPE=VERTICAL_NOT;

			if ((pLine==VERTICAL_LINE)&&(line==1))
				LINE_TYPE=VERTICAL_TOP;

			if ((pLine==VERTICAL_LINE)&&(line==2))
				LINE_TYPE=VERTICAL_BOTTOM;

			return LINE_TYPE;
		} // end of CheckLine


		/// <summary>
		/// Tries sRules[1] through sRules[20] in order and stops at the first match; returns true
		/// when any rule matches the 9-character kernel.
		/// </summary>
		public bool Run20Rules(string pKernal)
		{
			bool flag=false;
			int index=1;
			do
			{
				flag=Matched(pKernal,sRules[index]);
				index++;
			}
			while ((flag==false)&&(index<=20));
			return flag;
		} // end of Run20Rules


		/// <summary>
		/// Compares position by position over the rule's length: a rule '1' or '0' must equal the
		/// kernel character, and any other rule character accepts anything. For example, kernel
		/// 110110110 matches rule 1X011011X because every fixed position agrees. The kernel must be
		/// at least as long as the rule, or Substring throws.
		/// </summary>
		public bool Matched(string pKernal,string pRule)
		{
			string KERNAL=pKernal;
			string RULE=pRule;
			char kBit=' ';
			char rBit=' ';
			int count =0;
			int countX=0;
			bool bReturn=true;
			int MAX=RULE.Length;
			for (int i=0;i< MAX;i++)
			{
				kBit=char.Parse(KERNAL.Substring(i,1));
				rBit=char.Parse(RULE.Substring(i,1));
				if (rBit=='X')
				{
					countX++;
					if (kBit=='1')
						count++;
				}
				if (((rBit=='1')&&(kBit!='1'))||
				    ((rBit=='0')&&(kBit!='0')))
				{
					return false;
				}
			}
				return bReturn;
		} // end of Matched
		#endregion ThinCharacter

		/// <summary>
		/// Always produces a 12×12 sample from the thinned matrix, independent of SampleStride.
		/// </summary>
		public void DownSample()
		{
			mSampleMatrix=DownSampleCharacter(mThinnedMatrix,12);
		} // end of DownSample


		/// <summary>
		/// Pads the source into a square of its larger side at the top-left. If the source already
		/// fits, it is copied unscaled into a pStride×pStride matrix; otherwise each output cell is
		/// set when its block of source pixels holds any set pixel. Padding to a square gives both
		/// ratios the same value, so the shape is kept. For example, a 30×20 source at stride 12
		/// uses a ratio of 2.5. Since Math.Round rounds halves to even, output columns 0, 1 and 2
		/// cover source columns 0–1, 2–4 and 5–7.
		/// </summary>
		public BitmapVector DownSampleCharacter(BitmapVector pSource,int pStride)
		{
			int thinWidth=pSource.Width;
			int thinHeight=pSource.Height;
			int maxDimension=pSource.Width;
			if (maxDimension<pSource.Height)
				maxDimension=thinHeight;
			BitmapVector thinMatrix=new BitmapVector(maxDimension,maxDimension);
			for (int row=0;row<thinHeight;row++)
			{
				for (int col=0;col<thinWidth;col++)
				{
					if (pSource.GetIndexPixel(col,row))
						thinMatrix.SetIndexPixel(col,row,true);
				}
			}
			BitmapVector sampleMatrix=new BitmapVector(pStride,pStride);
			int stride=sampleMatrix.Width;
			int sampleHeight=sampleMatrix.Height;

			if (  (thinWidth<=stride)&&(thinHeight<=sampleHeight))
			{
				for (int iY=0;iY<maxDimension;iY++)
				{
					for (int iX=0;iX<maxDimension;iX++)
					{
						if (thinMatrix.GetIndexPixel(iX,iY))
							sampleMatrix.SetIndexPixel(iX,iY,thinMatrix.GetIndexPixel(iX,iY));
					}
				}
				return sampleMatrix;
			}
			double widthRatio=(double)maxDimension/(double)stride;
			double heightRatio=(double)maxDimension/(double)sampleHeight;
			for (int row=0;row<sampleHeight;row++)
			{
				for (int col=0;col<stride;col++)
				{
					if (DownSampleQuadrant(thinMatrix,col,widthRatio,row,heightRatio))
						sampleMatrix.SetIndexPixel(col,row,true);
				}
			}
			return sampleMatrix;
		} // end of DownSampleCharacter


		/// <summary>
		/// Returns true when any pixel is set in the half-open block from round(x·xRatio) to
		/// round(x·xRatio+xRatio) across, and the matching range down.
		/// </summary>
		private bool DownSampleQuadrant(BitmapVector pSource,int x,double xRatio,int y,double yRatio)
		{
			int left=(int)Math.Round(x*xRatio);
			int right=(int)Math.Round(x*xRatio+xRatio);
			int top=(int)Math.Round(y*yRatio);
			int bottom=(int)Math.Round(y*yRatio+yRatio);
			int count=0;
			bool lReturn=false;
			for (int row=top;row<bottom;row++)
			{
				for (int col=left;col<right;col++)
				{
					if (pSource.GetIndexPixel(col,row))
						count++;
				}
			}
			if (count>0)
				lReturn=true;
			else
				lReturn=false;

			return lReturn;
		} // end of DownSampleQuadrant

		/// <summary>
		/// Leaves the sample alone unless the trimmed target text is empty or found in
		/// mBrokenCharacters; IndexOf is a substring search. For the remaining cases, when rows 0–2
		/// all hold set pixels (the first blank row is 3 or later), row 1 is cleared across the
		/// full width. The edit is made in place on mSampleMatrix, which is also returned.
		/// </summary>
		public BitmapVector BreakSampleMatrix(string pASCIIValue)
		{
			int height=mSampleMatrix.Height;
			int width=mSampleMatrix.Width;
			if ((pASCIIValue.Trim().Length>0)&&(mBrokenCharacters.IndexOf(pASCIIValue.Trim())<0))
				return mSampleMatrix;
			
			int blankRows=FindFirstBlankRow(mSampleMatrix);
			if (blankRows>=3)
			{
				for (int col=0;col<width;col++)
				{
					if (mSampleMatrix.GetIndexPixel(col,1))
						mSampleMatrix.SetIndexPixel(col,1,false);
				}
			}

			return mSampleMatrix;
		} // end of BreakSampleMatrix


		/// <summary>
		/// Count the LLCD region. If the lower left corner pixel
		/// is blank, return 1, otherwise 0.
		/// </summary>
		public int GetLLCD()
		{
			// When the bound matrix came from BindCharacter, the glyph sits at the top-left of a
			// square. For example, a glyph wider than tall leaves the bottom row blank, so this
			// returns 1.
			if (!mBoundMatrix.GetIndexPixel(0,mBoundMatrix.Height-1))
				return 1;
			else
				return 0;
		} // end of GetLLCD
		#region Print Character

		public void PrintOriginalMatrix()
		{
			mOriginalMatrix.Print();
		}


		public void PrintBoundMatrix()
		{
			mBoundMatrix.Print();
		}
	

		public void PrintThinnedMatrix()
		{
			mThinnedMatrix.Print();
		}


		public void PrintSampleMatrix()
		{
			mSampleMatrix.Print();
		}
		#endregion Print Character


		#region Counting Pixels
		/// <summary>
		/// Counts runs of at least two consecutive set pixels, scanning each row left to right. A
		/// run is counted when a clear pixel ends it, and the check after the loops counts a run
		/// still open at the last pixel. For example, a single row 0110111 gives 2, with the second
		/// run counted by that final check.
		/// </summary>
		public int BlackCountHorizontal(BitmapVector pVector)
		{
			int count=0;
			int minLine=2;
			int countLineLength=0;
			int rows=pVector.Height;
			int cols=pVector.Width;
			for (int row=0;row<rows;row++)
			{
				for (int col=0;col<cols;col++)
				{
					if (pVector.GetIndexPixel(col,row))
					{
						count++;
						continue;
					}
					if (count>=minLine)
						countLineLength++;
					count=0;
				}
			}
			if (count>=minLine)
				countLineLength++;
			return countLineLength;
		} // end of BlackCountHorizontal

		/// <summary>
		/// Total number of set pixels, with no run or position logic.
		/// </summary>
		public int BlackCount(BitmapVector pArray)
		{
			int count=0;
			int cols=pArray.Width;
			int rows=pArray.Height;
			for (int row=0;row<rows;row++)
			{
				for (int col=0;col<cols;col++)
				{
					if (pArray.GetIndexPixel(col,row))
						count++;
				}
			}
			return count;
		} // end of BlackCount
		#endregion Counting Pixels


		#region GetBitmaps
		public Bitmap GetOriginalBitmap()
		{
			return mOriginalMatrix.GetBitmap();
		}


		public Bitmap GetBoundBitmap()
		{
			return mBoundMatrix.GetBitmap();
		}


		public Bitmap GetThinnedBitmap()
		{
			return mThinnedMatrix.GetBitmap();
		}


		public Bitmap GetSampleBitmap()
		{
			return mSampleMatrix.GetBitmap();
		}
		#endregion GetBitmaps


		#region Properties
		
		public double Brightness
		{
			get{return mBrightness;}
			set{mBrightness=value;}
		}

		public int CharacterID
		{
			get{return mCharacterID;}
			set{mCharacterID=value;}
		}


		public int NeuralNetworkSampleID
		{
			get{return mNeuralNetworkSampleID;}
			set{mNeuralNetworkSampleID=value;}
		}

		
		public int CharacterType
		{
			get{return mCharacterType;}
			set{mCharacterType=value;}
		}


		public Font CharacterFont
		{
			get{return mFont;}
			set{mFont=value;}
		}


		public char TargetOutputASCIIValue
		{
			get{return mTargetOutputASCIIValue;}
			set{mTargetOutputASCIIValue=value;}
		}


		public float TargetOutputValue
		{
			get{return mTargetOutputValue;}
			set{mTargetOutputValue=value;}
		}


		/// <summary>
		/// Changing this affects only later calls to ProcessBoundSample or
		/// ReduceExtraLargeCharacter; existing matrices are not rebuilt.
		/// </summary>
		public int ReducedStride
		{
			get{return mReducedStride;}
			set{mReducedStride=value;}
		}

		/// <summary>
		/// Within this class, only the early size check in ThinCharacter reads this value.
		/// </summary>
		public int SampleStride
		{
			get{return mSampleStride;}
			set{mSampleStride=value;}
		}


		/// <summary>
		/// Assigning this does not rebuild the thinned or sample stages; ProcessSample does both.
		/// </summary>
		public BitmapVector BoundMatrix
		{
			get{return mBoundMatrix;}
			set{mBoundMatrix=value;}
		}

		public BitmapVector SampleMatrix
		{
			get{return mSampleMatrix;}
			set{mSampleMatrix=value;}
		}

		
		public BitmapVector OriginalMatrix
		{
			get{return mOriginalMatrix;}
			set{mOriginalMatrix=value;}
		}

		public BitmapVector ThinnedMatrix
		{
			get{return mThinnedMatrix;}
			set{mThinnedMatrix=value;}
		}

		public int CharacterBlackCount
		{
			get{return mCharacterBlackCount;}
		}
		
		/// <summary>
		/// All nine codes are distinct, so each GetString branch and each CheckLine result maps to
		/// exactly one case.
		/// </summary>
		public static int KERNAL_SEGMENT=9;

		public static int HORIZONTAL_LINE=1;
		public static int HORIZONTAL_NOT=2;
		public static int HORIZONTAL_LEFT=3;
		public static int HORIZONTAL_RIGHT=4;

		public static int VERTICAL_LINE=5;
		public static int VERTICAL_NOT=6;
		public static int VERTICAL_TOP=7;
		public static int VERTICAL_BOTTOM=8;
		#endregion Properties
	} // end of Character
}
