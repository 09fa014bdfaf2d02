using System;
using System.Drawing;
using System.Drawing.Imaging;

namespace TELROVIK
{
	/// <summary>
	/// Matrix of pixels that holds one bit per pixel: a set pixel is ink.
	/// </summary>
	public class BitmapVector
	{
		private bool [,] mPixels;

		private int mWidth;

		private int mHeight;

		public BitmapVector(int pWidth,int pHeight)
		{
			mWidth=pWidth;
			mHeight=pHeight;
			mPixels=new bool[pWidth,pHeight];
		} // end of constructor BitmapVector


		/// <summary>
		/// A pixel is set when its brightness is below pBrightness (0 is black, 1 is white)
		/// </summary>
		public BitmapVector(Bitmap pBitmap,double pBrightness):this(pBitmap.Width,pBitmap.Height)
		{
			Rectangle lRectangle=new Rectangle(0,0,mWidth,mHeight);
			BitmapData lData=pBitmap.LockBits(lRectangle,ImageLockMode.ReadOnly,PixelFormat.Format32bppArgb);
			int [] lArgb=new int[mHeight*lData.Stride/4];
			System.Runtime.InteropServices.Marshal.Copy(lData.Scan0,lArgb,0,lArgb.Length);
			pBitmap.UnlockBits(lData);
			for (int y=0;y<mHeight;y++)
			{
				for (int x=0;x<mWidth;x++)
				{
					if (Color.FromArgb(lArgb[y*lData.Stride/4+x]).GetBrightness()<pBrightness)
						mPixels[x,y]=true;
				}
			}
		} // end of constructor BitmapVector


		public bool GetIndexPixel(int x,int y)
		{
			return mPixels[x,y];
		}


		public void SetIndexPixel(int x,int y,bool pValue)
		{
			mPixels[x,y]=pValue;
		}


		public void ClearBitmapVector()
		{
			Array.Clear(mPixels,0,mPixels.Length);
		}


		/// <summary>
		/// Writes one line per row, 1 for a set pixel and 0 for a blank one
		/// </summary>
		public void Print()
		{
			for (int y=0;y<mHeight;y++)
			{
				string lRow="";
				for (int x=0;x<mWidth;x++)
					lRow+=mPixels[x,y] ? "1" : "0";
				Console.WriteLine(lRow);
			}
		}


		/// <summary>
		/// Draws the set pixels black on white
		/// </summary>
		public Bitmap GetBitmap()
		{
			Bitmap lBitmap=new Bitmap(mWidth,mHeight);
			for (int y=0;y<mHeight;y++)
			{
				for (int x=0;x<mWidth;x++)
					lBitmap.SetPixel(x,y,mPixels[x,y] ? Color.Black : Color.White);
			}
			return lBitmap;
		}


		public int Width
		{
			get{return mWidth;}
		}


		public int Height
		{
			get{return mHeight;}
		}
	} // end of BitmapVector
}
