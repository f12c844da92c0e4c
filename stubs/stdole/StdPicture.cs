// Stands in for stdole.StdPicture of the OLE Automation type library (stdole), a COM type that
// cannot be had here: it carries the managed image the picture stands for.
using System.Drawing;

namespace stdole
{
    public class StdPicture
    {
        public StdPicture(Image image)
        {
            Image = image;
        }

        public Image Image { get; }
    }
}
