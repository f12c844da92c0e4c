// Stands in for stdole.StdFont of the OLE Automation type library (stdole), a COM type that
// cannot be had here: it carries the managed font it stands for.
using System.Drawing;

namespace stdole
{
    public class StdFont
    {
        public StdFont(Font font)
        {
            Font = font;
        }

        public Font Font { get; }
    }
}
