using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using devDept.Eyeshot.Dicom;
using devDept.Eyeshot.Triangulation;
using devDept.Geometry;

internal sealed class PictureLoader : VolumeRenderingBase<UInt16>
{
	int sliceWidth;
	int sliceHeight;

	public PictureLoader( string[] fileNames, Point3D center, int nSteps, float ambient, int surfaceThreshold, float opacityThreshold, int imageWidth, float zFrom, ScalarField3D scalarField, int sliceWidth, int sliceHeight )
		: base( fileNames, center, nSteps, ambient, surfaceThreshold, opacityThreshold, imageWidth, zFrom, scalarField )
	{
		this.SliceWidth = sliceWidth;
		this.SliceHeight = sliceHeight;
	}

	/// <param name="fileNames">Array of DICOM files to render.</param>
	/// <param name="nSteps">Number of steps per ray.</param>
	/// <param name="ambient">Percentage [0,1]. Lower values generate more ambient occlusion.</param>
	/// <param name="surfaceThreshold">Value to use as threshold for surface colors.</param>
	/// <param name="opacityThreshold">Value to use as threshold for opacity.</param>
	/// <param name="imageWidth">Image width. Set this to determine rendering resolution. For example set it to control.Width*3 for 3x render size.</param>
	/// <param name="zFrom">How much of the voxel depth to consider (in [-1, 1] range). Negative values brighten the outline while reducing the surface detail. Use it to calculate surface normals.</param>
	/// <param name="sliceWidth">Width of each slice in pixels.</param>
	/// <param name="sliceHeight">Height of each slice in pixels.</param>
	public PictureLoader( string[] fileNames, int nSteps, float ambient, int surfaceThreshold, float opacityThreshold, int imageWidth, float zFrom, ScalarField3D scalarField, int sliceWidth, int sliceHeight )
		: this( fileNames, Point3D.Origin, nSteps, ambient, surfaceThreshold, opacityThreshold, imageWidth, zFrom, scalarField, sliceWidth, sliceHeight )
	{ }
	public PictureLoader( string[] fileNames, Point3D center, int nSteps, float ambient, int surfaceThreshold, float opacityThreshold, int imageWidth, float zFrom, int sliceWidth, int sliceHeight )
		: this( fileNames, center, nSteps, ambient, surfaceThreshold, opacityThreshold, imageWidth, zFrom, null, sliceWidth, sliceHeight )
	{ }
	public PictureLoader( string[] fileNames, int nSteps, float ambient, int surfaceThreshold, float opacityThreshold, int imageWidth, float zFrom, int sliceWidth, int sliceHeight )
		: this( fileNames, Point3D.Origin, nSteps, ambient, surfaceThreshold, opacityThreshold, imageWidth, zFrom, null, sliceWidth, sliceHeight )
	{ }

	#region Properties

	int SliceWidth { get { return sliceWidth; } set { sliceWidth = value; } }
	int SliceHeight { get { return sliceHeight; } set { sliceHeight = value; } }

	#endregion

	/// <summary>
	/// Each result row gets one value per byte pair, with the first byte of the pair as the high
	/// half (big-endian), so result must be at least imageHeight by imageWidth.
	/// </summary>
	void loadSlice( string dicomFile, int imageWidth, int imageHeight, UInt16[,] result )
	{
		byte[,] image16 = DoSquare16( dicomFile, imageHeight, imageWidth );
		for( int r = 0; r < image16.GetLength( 0 ); r++ )
		{
			int p = 0;
			for( int c = 0; c < image16.GetLength( 1 ) / 2; c++ )
			{
				result[r, c] = (UInt16)( ( image16[r, p++] << 8 ) | ( image16[r, p++] << 0 ) );
			}
		}
	}

	/// <summary>
	/// Reads imageWidth byte pairs per row for imageHeight rows straight from the start of the
	/// file, with no header skipped. Each row holds the raw bytes, two per pixel, so its length is
	/// imageWidth * 2.
	/// </summary>
	static byte[,] DoSquare16( string dicomFile, int imageHeight, int imageWidth )
	{
		FileStream fileStream = new FileStream( dicomFile, FileMode.Open, FileAccess.Read );
		byte[,] image16 = new byte[imageHeight, imageWidth * 2];

		for( int r = 0; r < imageHeight; r++ )
		{
			int p = 0;
			for( int c = 0; c < imageWidth; c++ )
			{
				// ReadByte returns -1 at end of file, and the cast turns that into 255, so a short
				// file gives rows filled with 255 rather than an error.
				byte b1 = (byte)fileStream.ReadByte();
				byte b2 = (byte)fileStream.ReadByte();
				image16[r, p++] = (byte)b1;
				image16[r, p++] = (byte)b2;
			}
		}
		fileStream.Close();
		return image16;
	}

	public static Bitmap ToBitmap( string dicomFile, int imageWidth, int imageHeight, int windowCenter, int windowWidth )
	{
		byte[,] image16 = DoSquare16( dicomFile, imageHeight, imageWidth );
		Bitmap bitmap = new Bitmap( imageWidth, imageHeight, PixelFormat.Format24bppRgb );
		BitmapData bitmapData = bitmap.LockBits( new Rectangle( 0, 0, imageWidth, imageHeight ), ImageLockMode.WriteOnly, PixelFormat.Format24bppRgb );
		// The loop below writes every entry of this array again with the same windowed values
		// that ToGrayscaleBytes produces.
		byte[] array = ToGrayscaleBytes( image16, windowCenter, windowWidth );
		int i = 0;

		int imageCols = image16.GetLength( 1 ) / 2;

		for( int r = 0; r < image16.GetLength( 0 ); r++ )
		{
			int p = 0;
			for( int c = 0; c < imageCols; c++ )
			{
				UInt16 pixel = (UInt16)( ( image16[r, p++] << 8 ) | ( image16[r, p++] << 0 ) );

				// The 16-bit value is mapped through the window. The same byte goes into all three
				// channels to give gray.
				byte gray = CtSliceInfo.FromValue( pixel, windowCenter - windowWidth / 2, windowWidth );
				array[i++] = gray;
				array[i++] = gray;
				array[i++] = gray;
			}
		}

		// Copies one row at a time because Stride can be larger than imageCols * 3 when rows are
		// padded. For example, a width of 5 gives 15 bytes of data per row and a Stride of 16.
		int rowBytes = imageCols * 3;
		for( int r = 0; r < image16.GetLength( 0 ); r++ )
		{
			Marshal.Copy( array, r * rowBytes, bitmapData.Scan0 + r * bitmapData.Stride, rowBytes );
		}

		bitmap.UnlockBits( bitmapData );
		return bitmap;
	}

	internal static byte[] ToGrayscaleBytes( byte[,] image16, int windowCenter, int windowWidth )
	{
		// Values at or below windowLow map to the low end of the window. For example, a center of
		// 40 and a width of 400 give a windowLow of -160.
		int windowLow = windowCenter - windowWidth / 2;
		// Here w counts rows and h counts pixels per row, which is the reverse of what the names
		// suggest. The output is 3 bytes per pixel, laid out row by row.
		int w = image16.GetLength( 0 );
		int h = image16.GetLength( 1 ) / 2;

		byte[] result = new byte[w * h * 3];
		int counter = 0;
		for( int r = 0; r < w; r++ )
		{
			int p = 0;
			for( int c = 0; c < h; c++ )
			{
				byte pixel = CtSliceInfo.FromValue( ( image16[r, p++] << 8 ) | ( image16[r, p++] << 0 ), windowLow, windowWidth );
				result[counter++] = pixel;
				result[counter++] = pixel;
				result[counter++] = pixel;
			}
		}
		return result;
	}

	/// <summary>
	/// Every slice is loaded at the same SliceWidth by SliceHeight before base.DoWork runs.
	/// Progress is reported after each file, and cancellation is checked there too.
	/// </summary>
	protected internal override void DoWork( BackgroundWorker backgroundWorker, DoWorkEventArgs e )
	{
		Pictures = new PictureData<UInt16>[FileNames.Length];

		UpdateProgress( 0, FileNames.Length, LoadingFilesText, backgroundWorker, false );

		for( int i = 0; i < FileNames.Length; i++ )
		{
			Pictures[i] = new PictureData<UInt16>( SliceWidth, SliceHeight );
			loadSlice( FileNames[i], SliceWidth, SliceHeight, Pictures[i].Pixels );
			UpdateProgressAndCheckCancelled( i, FileNames.Length, LoadingFilesText, backgroundWorker, e, false );
		}

		// The base pass is skipped after a cancel, so Pictures may be only partly filled.
		if( !Cancelled( backgroundWorker, e ) )
		{
			base.DoWork( backgroundWorker, e );
		}
	}
}
