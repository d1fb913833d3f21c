using System.Drawing;

namespace StarManager
{
    /// <summary>
    /// One-plane image used by the star finder: a RawImage whose two-argument constructor makes a single plane.
    /// </summary>
    public class RawImageSTF : RawImage
    {
        public RawImageSTF(int width, int height) : base(width, height, 1)
        {
        }

        public RawImageSTF(RawImage srcImg) : base(srcImg)
        {
        }

        public new object Clone(Rectangle rect)
        {
            RawImage img = (RawImage)base.Clone(rect);
            return img == null ? null : new RawImageSTF(img);
        }
    }
}
