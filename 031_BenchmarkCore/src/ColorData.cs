/*
 * Keeps a Color and its ARGB int in step, each setter rewriting the other; the int is the
 * DataMember, and XmlSerializer skips the Color.
 */
using System;
using System.Drawing;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class ColorData
    {
        [XmlIgnore]
        public Color Color
        {
            get { return _color; }
            set
            {
                _color = value;
                _colorInt = value.ToArgb();
            }
        }
        private Color _color = Color.FromKnownColor(KnownColor.White);

        [DataMember]
        public int ColorInt
        {
            get { return _colorInt; }
            set
            {
                _colorInt = value;
                // FromArgb yields an unnamed Color: White read back has White's ARGB but is not
                // equal to Color.White.
                _color = Color.FromArgb(value);
            }
        }
        private int _colorInt = Color.FromKnownColor(KnownColor.White).ToArgb();
    }
}
