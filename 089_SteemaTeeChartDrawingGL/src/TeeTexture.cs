/*
 * Holds a texture's bitmap, a fixed-length byte buffer and its OpenGL texture number.
 */
using System.Drawing;

namespace Steema.TeeChart.Drawing.GL
{
	public class TeeTexture
	{
		const int maxSizeTexture = 480000;

		public Bitmap Bitmap;
		public byte[] Bits = new byte[maxSizeTexture];
		public uint GLTexture;

		public TeeTexture()
		{
		}
	}
}
