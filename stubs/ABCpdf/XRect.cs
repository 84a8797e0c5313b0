// Stand-in for WebSupergoo.ABCpdf11.XRect (ABCpdf is not served): a rectangle in points, origin bottom-left.
using System;
using System.Globalization;

namespace WebSupergoo.ABCpdf11
{
    public class XRect
    {
        public XRect() { }

        internal XRect(double left, double bottom, double width, double height)
        {
            Left = left; Bottom = bottom; Width = width; Height = height;
        }

        public double Left { get; set; }
        public double Bottom { get; set; }
        public double Width { get; set; }
        public double Height { get; set; }

        public double Right
        {
            get { return Left + Width; }
            set { Width = value - Left; }
        }

        public double Top
        {
            get { return Bottom + Height; }
            set { Height = value - Bottom; }
        }

        /// <summary>"left bottom right top".</summary>
        public string String
        {
            get { return string.Format(CultureInfo.InvariantCulture, "{0} {1} {2} {3}", Left, Bottom, Right, Top); }
            set
            {
                string[] parts = value.Split(new[] { ' ', ',' }, StringSplitOptions.RemoveEmptyEntries);
                double l = double.Parse(parts[0], CultureInfo.InvariantCulture);
                double b = double.Parse(parts[1], CultureInfo.InvariantCulture);
                double r = double.Parse(parts[2], CultureInfo.InvariantCulture);
                double t = double.Parse(parts[3], CultureInfo.InvariantCulture);
                Left = l; Bottom = b; Width = r - l; Height = t - b;
            }
        }

        public void Inset(double x, double y)
        {
            Left += x; Bottom += y; Width -= 2 * x; Height -= 2 * y;
        }

        public void Position(double x, double y)
        {
            Left = x; Bottom = y;
        }

        public void Move(double x, double y)
        {
            Left += x; Bottom += y;
        }

        public void SetRect(double x, double y, double width, double height)
        {
            Left = x; Bottom = y; Width = width; Height = height;
        }

        internal XRect Clone()
        {
            return new XRect(Left, Bottom, Width, Height);
        }

        public override string ToString()
        {
            return String;
        }
    }
}
