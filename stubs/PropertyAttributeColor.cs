// Stand-in for the DocuWorks colour attribute value (BelvoRo.DocuWorksAnnotationAttribute) that the
// configuration program uses to name a colour picked in its colour dialog; DocuWorks cannot run here.
using System;
using System.Drawing;
using static BelvoRo.DocuWorksAPI;

namespace BelvoRo.DocuWorksAnnotationAttribute
{
    /// <summary>A colour: Value is RGB, IsDefined tells whether it is one of the listed colours
    /// (XDW_COLOR_JA), and Ja is then that colour's name.</summary>
    public class PropertyAttributeColor
    {
        public PropertyAttributeColor(Color color) { Value = (color.R << 16) | (color.G << 8) | color.B; }

        /// <summary>A colour given as a DocuWorks API code (BGR), as the colour lists store it.</summary>
        public PropertyAttributeColor(int apiCode) { Value = ((apiCode & 0xFF) << 16) | (apiCode & 0xFF00) | ((apiCode >> 16) & 0xFF); }

        public int Value { get; }
        public bool IsDefined { get { return Enum.IsDefined(typeof(XDW_COLOR_JA), Value); } }
        public string Ja { get { return ((XDW_COLOR_JA)Value).ToString(); } }
    }
}
