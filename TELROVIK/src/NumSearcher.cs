using System;
using System.Collections;
using System.Drawing;

namespace TELROVIK
{
	/// <summary>
	/// Class to store the information of the Start, Middle, and End
	///  of the each row in the page.
	/// </summary>
	public class RowNumber
	{
		public int	Row		= -1;
		public int 	Y1		= -1;
		public int 	Y2		= -1;
		public int 	Orientation = -1;
		public bool	Merged	= false;
		
		public RowNumber()
		{	
		}
	}

	/// <summary>
	/// Class to sort the collection of row number objects
	///  and store the sort order.
	/// </summary>
	public class PageRowNumberSort : IComparer
	{
		private int 	SortType;

		public PageRowNumberSort(int pSortOrder)
		{
			SortType = pSortOrder;
		}

		public int Compare(Object x, Object y)
		{
			switch (SortType)
			{
				case (int)SortOrder.ID_Asc:
				{
					return (((PageRowNumber)x).ID.CompareTo(((PageRowNumber)y).ID)); //Sort the objects by ID
				}
				case (int)SortOrder.Y1_Asc:
				{
					return (((PageRowNumber)x).Y1.CompareTo(((PageRowNumber)y).Y1)); //Sort the objects by Y1
				}
				case (int)SortOrder.RowNumber_Asc:
				{
					return (((PageRowNumber)x).RowNumber.CompareTo(((PageRowNumber)y).RowNumber)); //Sort the objects by RowNumber
				}
				case (int)SortOrder.BlackCount_Desc:
				{
					return (((PageRowNumber)y).BlackCount.CompareTo(((PageRowNumber)x).BlackCount)); //Sort the objects by BlackCount Descending
				}
				default: //Unknown sort order, sort by ID
					return (((PageRowNumber)x).ID.CompareTo(((PageRowNumber)y).ID));
			}
		}

		public enum SortOrder {ID_Asc = 0, Y1_Asc, RowNumber_Asc, BlackCount_Desc};
	}


	/// <summary>
	/// Class to store a coordinate in a bitmap.
	/// </summary>
	public class Coordinate : IComparable
	{
		public int 	X;
		public int 	Y;
		public bool	Processed = false;
		private byte[] 	mCharacterList;
		private int		mCharacterListLength;

		public Coordinate(int pX, int pY)
		{
			X = pX;
			Y = pY;
		}

		public int CompareTo(Object obj)
		{
			Coordinate CRD2 = (Coordinate)obj;
			if (CRD2.X == this.X && CRD2.Y == this.Y)
			{
				return 0;
			}
			if (CRD2.X < this.X)
			{
				return 1;
			}
			if (CRD2.X > this.X)
			{
				return -1;
			}
			if (CRD2.Y < this.Y)
			{
				return 1;
			}
			if (CRD2.Y > this.Y)
			{
				return -1;
			}
			return 0;
		}
	}


	/// <summary>
	/// Class to hold the statistics about the peaks and valleys
	/// and gaps in the space counts of a row 
	/// </summary>
	public class RowStatistic
	{
		public int Count			= 0;	//Count
		public int RowNumber		= 0;	//Row that we are currently analyzing
		public int HalfSpace		= 0;	//The half-space of the row
		public int TopBorder		= 0;	//The top border of the row
		public int BottomBorder		= 0;	//The bottom border of the row
		public int Height			= 0;	//The height of the row
		public int BorderMargin		= 0;	//The border margin of the row
		public int BlackCountAverage	= 0;	//The average of the blackness in the rows area

		public RowStatistic()
		{

		}
	}


	/// <summary>
	/// Class used to store statistics about each bar in a bitmap.
	/// Contains a collection of Character classes.
	/// </summary>
	public class RowStatisticBar : IComparable
	{
		
		public class Character
		{
			public ArrayList 	CharacterItems 	= new ArrayList(); //ArrayList of the character items that make up one character
			public int		Sequence		= 0;	//Sequence of the bar
			public int		UniqueID		= 0;	//Order of the bars after being sorted spatially the second parameter
			public bool		Bar				= false; //Is this object a bar or a space
			public int		Width			= 0;	//Total Width of all the character items
			public int		CheckSum		= 0;	//The check sum calculation before the mod procedure on the bar values
			public bool		Processed		= false; //Flag to indicate if we have tried to find this character in the character library
			public string	BinaryValues	= ""; 	//Binary Values that make up this character
			public string	CharacterValue	= "";	//The value of the character
			public char		CharacterUnit	= ' '; //The ascii value of the character
			public string	ExtendedValue	= "";	//The extended value of the character
			public int		StatusCode		= 0;	//The error code
			public string	StatusMessage	= "";	//The status message
			public int		CharacterType	= 0;	//The type of character (start/end,data,etc)
			public int		CharacterSet	= 0;	//The character set we are in for charsets in barcode algorithms with more than one.
			public int		CodeIndex		= 0;	//The index into the character set table
			public int		NumberValue		= 0;
			public int		Parity			= 0;
			public bool		Even			= false;
			public int		ActionType		= 0;
			public int		ActionValue		= 0;
			public int		CharacterSet2	= 0;
		}

		public class CharacterItem
		{
			public int		Sequence		= 0; //Sequence of the bar
			public int		Width			= 0; //Width of the character item
			public bool		Black			= false; //Is this object a bar or a space
			public bool		Wide			= false; //Is this is a wide item
			public int		StatusCode		= 0; //The error code
			public string	StatusMessage	= "";	//The status message
		}

		public class Item
		{
			public int 		CharacterID		= 0; //Index into the Character object
			public int 		CharacterIndex	= 0; //Index into the CharacterItem object
			public int		Sequence		= 0; //Sequence of the bar
			public int		UniqueID		= 0; //Order of the bars after being sorted spatially the second parameter
			public int		HashTableIndex	= 0; //Ordinal
			//------(Isolated Bar Only)------
			public bool 	Black			= false; //Is this object a bar or a space
			public int 		Width			= 0; //Total Width of all the character items
			public int 		Height			= 0; //Total Height of all the character items
			public bool 	Thick			= false; //Is this item a thick or a thin item (Ordinal Value)
			//---------------------------------
			public bool		Processed		= false; //Flag to indicate if we have tried to find this character in the character library
			public int 		X1				= 0;
			public int 		Y1				= 0;
			public int 		X2				= 0;
			public int 		Y2				= 0;
			public int		TrueLeft		= 0;
			public int 		TrueRight		= 0;
			public int		StatusCode		= 0; //The error code (Optional)
			public string	StatusMessage	= "";	//The status message (Optional)
		}

		public System.Drawing.Bitmap 	IsolatedImage;
		public ArrayList	Characters	= new ArrayList();	//ArrayList of the char. objects that make up this isolated image
		public ArrayList	Items		= new ArrayList();	//New Item Array List
		public int			Sequence		= 0;	//Sequence of the bar
		public int			Count			= 0;	//Character Count of the bar
		public int			BarCount		= 0;	//Total Character Count of all bars the bar
		public int			OrderNumber		= 0;	//Character Count of the bar
		public int 			BarcodeType		= 0;	//Barcode Type Identifier: See constants in ImageCharacteristics
		public int 			BarcodeFunction = 0;	//The function of this particular barcode
		public int 			RowNumber		= 0;	//The row number that this bar is located
		public int 			Orientation		= 0;	//The orientation of the parent barcode
		//------(Isolated Bar Only)------
		public int 			BorderTop		= 0;	//The top of the border of this bar
		public int 			BorderBottom	= 0;	//The bottom border of this bar
		public int 			BorderLeft		= 0; 	//The left side border of this bar
		public int 			BorderRight		= 0;	//The right side border of this bar
		public int				X1				= 0;
		public int				Y1				= 0;
		public int				X2				= 0;
		public int				Y2				= 0;
		public int 			BorderMargin 	= 0;	//The border margin of the row that this bar belongs to
		//---------------------------------
		public bool			Processed		= false; //Flag to indicate if we have tried to find this character in the character library
		public string		BarcodeRawValue	= "";	//The raw value of the barcode
		public string		BarcodeValue	= "";	//The value of the barcode
		public int			StatusCode		= 0;	//The error code
		public string		StatusMessage	= "";	//The status message
		public int 			CheckSum		= 0;	//The check sum calculation before the mod procedure for the bar object as a whole
		public int 			CheckSum2		= 0;	//The second check sum caclulation after the mod procedure
		public bool 		Deleted			= false;//The bar that was obscured will be deleted in this instance.
		public int 			NarrowWidth		= -1;	//Width calculation of a thin width item

		public RowStatisticBar()
		{
		}

		/// <summary>
		/// Compare DOES NOT sort the objects in the collection.  It is used by the IndexOf and Contains
		/// methods to locate a specific object.
		/// </summary>
		public int CompareTo(Object pObject)
		{
			RowStatisticBar RB2 = (RowStatisticBar)pObject;
			if (RB2.X1 == this.X1 && RB2.Y1 == this.Y1)
			{
				return 0;
			}
			if (RB2.Y2 >= this.Y1 && RB2.Y1 <= this.Y2) //They overlap in the Y1 and Y2 the bitmaps overlap in Y
			{
				if (RB2.X1 < this.X1)
				{
					return 1;
				}
				if (RB2.X1 > this.X1)
				{
					return -1;
				}
			}
			if (RB2.Y1 < this.Y1)
			{
				return 1;
			}
			if (RB2.Y1 > this.Y1)
			{
				return -1;
			}
			if (RB2.X1 < this.X1)
			{
				return 1;
			}
			if (RB2.X1 > this.X1)
			{
				return -1;
			}
			return 0;
		}
	}


	/// <summary>
	/// Class to sort the collection of character items
	/// and store the sort order.
	/// </summary>
	public class CharacterItemSort : IComparer
	{
		private int 	SortType;

		public CharacterItemSort(int pSortOrder)
		{
			SortType = pSortOrder;
		}

		public int Compare(Object x, Object y)
		{
			switch (SortType)
			{
				case (int)SortOrder.SequenceAsc: //The sort order is SequenceAsc
				{
					return (((RowStatisticBar.CharacterItem)x).Sequence.CompareTo(((RowStatisticBar.CharacterItem)y).Sequence)); //Sort the objects by Sequence Ascending
				}
				case (int)SortOrder.WidthDesc:
				{
					return (((RowStatisticBar.CharacterItem)y).Width.CompareTo(((RowStatisticBar.CharacterItem)x).Width)); //Sort the objects by Width Descending
				}
				default: //Unknown sort order
					return (((RowStatisticBar.CharacterItem)x).Sequence.CompareTo(((RowStatisticBar.CharacterItem)y).Sequence)); //Sort the objects by Sequence Ascending
			}
		}

		public enum SortOrder {SequenceAsc = 0, WidthDesc};
	}


	/// <summary>
	/// Class to hold the hash tables.
	/// </summary>
	public class HashValue
	{
		public BitmapVector OriginalMatrix 	= null;
		public BitmapVector ThinnedMatrix 	= null;
		public BitmapVector SampleMatrix	= null;
		
		public HashValue()
		{
		}
	}


	/// <summary>
	/// Class used to store the results of the feature collection step for a character.
	/// </summary>
	public class CharacterStatistics
	{
		public ArrayList		Holes		= new ArrayList();

		public CharacterStatistics()
		{
			for (int TempLoop = 0; TempLoop < 8; TempLoop++)
			{
				Holes.Add(new Item());
			}
		}

		public void Holes_Initialize()
		{
			for(int TempLoop = 0; TempLoop < 8; TempLoop++)
			{
				Item tmpItem = (Item)Holes[TempLoop];
				tmpItem.Count 		= 0;
				tmpItem.X0 			= 0;
				tmpItem.Y0 			= 0;
				tmpItem.X1 			= 0;
				tmpItem.Y1 			= 0;
			}
		}

		public void PrintHoles()
		{
			for (int TempLoop = 0; TempLoop < Holes.Count; TempLoop++)
			{
				Item tmpItem = (Item)Holes[TempLoop];
				Console.WriteLine(" "); 
				switch(TempLoop)
				{
					case ((int)Hole.BLANK):
					{
						Console.WriteLine("Holes Blank");
						break;
					}
					case ((int)Hole.FILLED):
					{
						Console.WriteLine("Holes Filled");
						break;
					}
					case ((int)Hole.TOP):
					{
						Console.WriteLine("Holes Top");
						break;
					}
					case ((int)Hole.RIGHT):
					{
						Console.WriteLine("Holes Right");
						break;
					}
					case ((int)Hole.BOTTOM):
					{
						Console.WriteLine("Holes Bottom");
						break;
					}
					case ((int)Hole.LEFT):
					{
						Console.WriteLine("Holes Left");
						break;
					}
					case ((int)Hole.ONE):
					{
						Console.WriteLine("Holes One");
						break;
					}
					case ((int)Hole.TWO):
					{
						Console.WriteLine("Holes Two");
						break;
					}
					default:
					{
						Console.WriteLine("Unknown");
						break;
					}
				}
				
				Console.WriteLine("------------------------");
				Console.WriteLine("TCount: " + tmpItem.Count);
				Console.WriteLine("TX0:    " + tmpItem.X0);
				Console.WriteLine("TY0:    " + tmpItem.Y0);
				Console.WriteLine("TX1:    " + tmpItem.X1);
				Console.WriteLine("TY1:    " + tmpItem.Y1);
				Console.WriteLine("");
			}
		}

		public enum Hole : byte {BLANK = 0, FILLED, TOP, RIGHT, BOTTOM, LEFT, ONE, TWO};

		public class Item
		{
			public int Count = 0, X0 = 0, Y0 = 0, X1 = 0, Y1 = 0;
		}
	}


	/// <summary>
	/// Class use to store the x,y hole coordinate 
	/// and the status of the hole
	/// </summary>
	public class HolesCRD
	{
		public int 		x		= 0;
		public int 		y		= 0;
		public byte		Status	= 0;

		public HolesCRD(int pX, int pY, byte pStatus)
		{
			x = pX;
			y = pY;
			Status = pStatus;
		}

		public HolesCRD(int pX, int pY)
		{
			x = pX;
			y = pY;
		}

		public HolesCRD()
		{
		}
	}
}
