// Stand-in for WebSupergoo.ABCpdf11.XTransform (ABCpdf is not served): rotations and moves applied to what is drawn next.
using System.Collections.Generic;
using PdfSharp.Drawing;

namespace WebSupergoo.ABCpdf11
{
    public class XTransform
    {
        private readonly List<System.Action<XGraphics>> _steps = new List<System.Action<XGraphics>>();

        /// <summary>Turns by <paramref name="angle"/> degrees anticlockwise about (x, y).</summary>
        public void Rotate(double angle, double x, double y)
        {
            _steps.Add(g => g.RotateAtTransform(angle, new XPoint(x, y)));
        }

        public void Translate(double x, double y)
        {
            _steps.Add(g => g.TranslateTransform(x, y));
        }

        public void Reset()
        {
            _steps.Clear();
        }

        internal void Apply(XGraphics gfx)
        {
            foreach (System.Action<XGraphics> step in _steps)
                step(gfx);
        }
    }
}
