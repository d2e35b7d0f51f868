/*
 * Pairs an image with a character in one mutable holder, set together through the constructor.
 */
using OpenCvSharp;

namespace Ralvero.Common.IA
{
    class ImgAndChar
    {
        public IplImage Img { get; set; }
        public char Character { get; set; }

        public ImgAndChar(IplImage img, char character)
        {
            Img = img;
            Character = character;
        }
    }
}
