// Members of the FloorPlanInfo data contract (GetFloorPlanInfos), written from their use by the andons' maps
// (KmMapView.AddFloorPlan) and the andon's floor plan editor (025): a floor plan is an image laid on the map at a
// centre, with a size in degrees and an angle, named and registered by a user.
using System.Drawing;
using System.IO;
using System.Runtime.Serialization;
using System.Windows.Forms;
using Ralvero.Common.UI;

namespace GalleVio
{
    public partial class FloorPlanInfo
    {
        public string Id { get; set; } = "";
        public string UserId { get; set; } = "";
        public string Name { get; set; } = "";
        public LatLng Center { get; set; } = new LatLng();
        /// <summary>Width and height on the map, in degrees of longitude and latitude</summary>
        public double Width { get; set; }
        public double Height { get; set; }
        public double Angle { get; set; }
        /// <summary>The plan's image (PNG)</summary>
        public byte[] ImageData { get; set; } = new byte[0];

        /// <summary>The plan's image as a bitmap (null for none)</summary>
        [IgnoreDataMember]
        public Bitmap Image
        {
            get => ImageData.Length == 0 ? null : new Bitmap(new MemoryStream(ImageData));
            set
            {
                using (var stream = new MemoryStream())
                {
                    value?.Save(stream, System.Drawing.Imaging.ImageFormat.Png);
                    ImageData = stream.ToArray();
                }
            }
        }

        /// <summary>
        /// Lets the user choose the plan's image file; a new plan gets a size of 0.002 × 0.001 degrees (about
        /// 180 × 110 m). False when cancelled.
        /// </summary>
        public bool SelectImageFile(IWin32Window owner)
        {
            using (var dialog = new OpenFileDialog { Filter = "Image|*.png;*.jpg;*.jpeg;*.bmp;*.gif" })
            {
                if (dialog.ShowDialog(owner) != DialogResult.OK) return false;
                using (var image = System.Drawing.Image.FromFile(dialog.FileName)) Image = new Bitmap(image);
                if (string.IsNullOrWhiteSpace(Name)) Name = Path.GetFileNameWithoutExtension(dialog.FileName);
            }
            if (Width <= 0 || Height <= 0)
            {
                Width = 0.002;
                Height = 0.001;
            }
            return true;
        }

        /// <summary>Keeps the name trimmed and the size positive</summary>
        public void Validate()
        {
            Name = (Name ?? "").Trim();
            if (Width <= 0) Width = 0.002;
            if (Height <= 0) Height = 0.001;
        }

        public object Clone()
        {
            var clone = (FloorPlanInfo)MemberwiseClone();
            clone.Center = new LatLng(Center.Lat, Center.Lng);
            clone.ImageData = (byte[])ImageData.Clone();
            return clone;
        }

        /// <summary>Equal when every value is equal (the editor sends only the plans that changed)</summary>
        public override bool Equals(object obj)
            => obj is FloorPlanInfo x && x.Id == Id && x.UserId == UserId && x.Name == Name && x.Center.Lat == Center.Lat
               && x.Center.Lng == Center.Lng && x.Width == Width && x.Height == Height && x.Angle == Angle
               && System.Linq.Enumerable.SequenceEqual(x.ImageData, ImageData);

        public override int GetHashCode() => (Id ?? "").GetHashCode();
    }
}
