/*
 * Builds the fill, text and stroke styles shared by the PLC diagram shapes and library documents,
 * so colours and fonts are set in one place. Each factory returns a new style object on every
 * call, so callers can assign or change it without affecting other shapes. The two short
 * text-style overloads pass through to the full one and differ only in colour and alignment.
 */
using Nevron.Diagram;
using Nevron.GraphicsCore;
using Nevron.UI;
using PLC.Models;
using System.Drawing;

namespace PLC.Controls
{
    internal static class ControlStyling
    {
        internal const float DefaultFontSize = 10;

        internal static NGradientFillStyle CreateGradienStyle()
        {
            return new NGradientFillStyle(GradientStyle.Horizontal, GradientVariant.Variant1, Color.White, Color.Green);
        }

        /// <summary>
        /// Black text anchored top-left; the offsets are passed through as length values.
        /// </summary>
        internal static NTextStyle CreateTextStyle(float OffsetX, float OffsetY)
        {
            return CreateTextStyle(OffsetX, OffsetY, Color.Black, Nevron.HorzAlign.Left, Nevron.VertAlign.Top);
        }

        internal static NTextStyle CreateTextStyle(float OffsetX, float OffsetY, Color color)
        {
            return CreateTextStyle(OffsetX, OffsetY, color, Nevron.HorzAlign.Center, Nevron.VertAlign.Top);
        }

        /// <summary>
        /// The font keeps the default name of a new text style, and only its size changes. Text
        /// colour is set as a solid fill rather than as a font colour.
        /// </summary>
        internal static NTextStyle CreateTextStyle(float OffsetX, float OffsetY, Color color, Nevron.HorzAlign horzAlign, Nevron.VertAlign vertAlign, float fontSize = DefaultFontSize)
        {
            NTextStyle ntextStyle = new NTextStyle();
            ntextStyle.FontStyle = new NFontStyle(ntextStyle.FontStyle.Name, fontSize);
            ntextStyle.StringFormatStyle.HorzAlign = horzAlign;
            ntextStyle.StringFormatStyle.VertAlign = vertAlign;
            ntextStyle.FillStyle = new NColorFillStyle(color);
            ntextStyle.OffsetX = new NLength(OffsetX);
            ntextStyle.OffsetY = new NLength(OffsetY);

            return ntextStyle;
        }

        internal static NColorFillStyle ShapeColor()
        {
            return new NColorFillStyle(Color.Aqua);
        }

        internal static NColorFillStyle DisabledShapeColor()
        {
            return new NColorFillStyle(Color.Transparent);
        }

        internal static NColorFillStyle ShapeColorOnDocument()
        {
            return new NColorFillStyle(Color.Transparent);
        }

        /// <summary>
        /// Only the outline changes, to a one-unit red stroke. MarkNormalShape restores a one-unit
        /// black stroke, so the two methods together switch the marking on and off.
        /// </summary>
        internal static void MarkInvalidShape(PlcCompositeShape shape)
        {
            NStyle.SetStrokeStyle(shape, new NStrokeStyle(1, Color.Red));
        }

        internal static void MarkNormalShape(PlcCompositeShape shape)
        {
            NStyle.SetStrokeStyle(shape, new NStrokeStyle(1, Color.Black));
        }
    }
}
