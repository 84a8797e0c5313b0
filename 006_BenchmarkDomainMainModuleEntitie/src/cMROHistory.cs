/*
 * Holds serializable case records: MROCases is an untyped list of MROCase entries, and ColorData
 * stores each case's tab color in two forms kept in sync. Setting either Color or ColorInt
 * rewrites the other, so XML serialization, which skips Color, restores the color from the
 * integer.
 */
using System;
using System.Collections;
using System.Runtime.Serialization;
using System.Xml.Serialization;
using System.Drawing;

namespace Benchmark.Domain.MainModule.Entities
{
    [Serializable]
    [XmlInclude(typeof(MROCase))]
    public class MROCases : ArrayList
    {
        public MROCases()
            : base()
        {

        }
    }

    [DataContract]
    public class MROCase
    {
        [DataMember]
        public Int32 CaseID { get; set; }
        [DataMember]
        public String CaseNumber { get; set; }
        [DataMember]
        public String CaseVS { get; set; }
        [DataMember]
        public DateTime LastOpened { get; set; }
        [DataMember]
        public ColorData TabColor { get; set; }
        [DataMember]
        public String Judge { get; set; }
        [DataMember]
        public Boolean ActiveProcess { get; set; }
        [DataMember]
        public String CaseStatus { get; set; }
    }

    public class ColorData
    {
        private Int32 _colorInt = 0;
        private Color _color = Color.FromKnownColor(KnownColor.White);

        [XmlIgnore]
        public Color Color
        {
            get { return this._color; }
            set
            {
                this._color = value;
                // ToArgb packs alpha, red, green and blue into one Int32.
                this._colorInt = value.ToArgb();
            }
        }

        [DataMember]
        public Int32 ColorInt
        {
            get { return this._colorInt; }
            set
            {
                this._colorInt = value;
                // For example, -65536 (0xFFFF0000) becomes opaque red.
                this._color = Color.FromArgb(value);
            }
        }
    }
}
