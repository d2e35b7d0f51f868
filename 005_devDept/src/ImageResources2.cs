/*
 * Declares a holder of seventeen static Image fields and one static Icon field, shared across this
 * partial class and never instantiated.
 */
using System.Drawing;
using System.Resources;
using System.Runtime.CompilerServices;

internal sealed partial class ImageResources2
{
    /// <summary>
    /// None of these fields has an initializer, so each stays null until something assigns it.
    /// </summary>
    private static Image FirstImage;
    private static Image SecondImage;
    private static Image ThirdImage;
    private static Image FourthImage;
    private static Image FifthImage;
    private static Image SixthImage;
    private static Image SeventhImage;
    private static Image EighthImage;
    private static Image NinthImage;
    private static Image TenthImage;
    private static Image EleventhImage;
    private static Image TwelfthImage;
    private static Image ThirteenthImage;
    private static Image FourteenthImage;
    private static Image FifteenthImage;
    private static Icon AppIcon;
    private static Image SixteenthImage;
    private static Image SeventeenthImage;

    /// <summary>
    /// The private constructor blocks creating instances from outside the class.
    /// </summary>
    private ImageResources2() { }
}
