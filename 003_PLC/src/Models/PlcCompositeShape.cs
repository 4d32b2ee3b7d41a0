/*
 * A serializable diagram shape that stores an operator's type, constant and parameter index. It
 * also manages a named label used to display a value during test runs. AddLabelForTestValue
 * creates that label hidden. ToogleTestValueVisible and ShowTestValue look the label up again by
 * name each time, because the cached field and the text delegate are not serialized and are empty
 * after the shape is loaded.
 */
using Nevron.Diagram;
using System;

namespace PLC.Models
{
    [Serializable]
    public class PlcCompositeShape : NCompositeShape
    {
        public PlcCompositeShape()
        {
        }

        public OperatorType Operation { get; set; }
        public double ConstValue { get; set; }
        public int ParamIndex { get; set; }
        private const string lblName = "lblTestValue";
        [NonSerialized]
        private NBoundsLabel lblTestValue;
        [NonSerialized]
        internal Func<int, string> FuncGetShapeText;

        #region ManageLabelForTestExecution

        public void ToogleTestValueVisible(bool isShow)
        {
            lblTestValue = this.Labels.GetChildByName(lblName) as NBoundsLabel;
            if (lblTestValue != null)
            {
                lblTestValue.Visible = isShow;
            }
        }

        public void ShowTestValue(string txtValue)
        {
            lblTestValue = this.Labels.GetChildByName(lblName) as NBoundsLabel;
            if (lblTestValue != null)
            {
                lblTestValue.Text = txtValue;
                // Tag holds the margins given at creation, so each adjustment is computed from
                // those original values rather than from the previous one.
                NMargins m = (NMargins)lblTestValue.Tag;
                // Text of three or more characters moves the right margin left by four units for
                // each character of the label's ToString() result. Text of up to two characters,
                // such as "12", restores the saved margins.
                if (txtValue.Length > 2)
                {//outsize the shape
                    lblTestValue.Margins = new NMargins(m.Left, m.Right - 4 * lblTestValue.ToString().Length, 0, 0);
                    return;
                }
                lblTestValue.Margins = new NMargins(m.Left, m.Right, 0, 0);
            }
        }

        public void AddLabelForTestValue()
        {
            AddLabelForTestValue(0, 0, Nevron.HorzAlign.Right, Nevron.VertAlign.Center);
        }

        public void AddLabelForTestValue(float marginLeft, float marginRight, Nevron.HorzAlign horzAlign, Nevron.VertAlign vertAlign)
        {
            if (Labels == null)
            {
                // Labels is null on a shape that has never had labels, and the collection must
                // exist before AddChild below.
                CreateShapeElements(ShapeElementsMask.Labels);
            }

            lblTestValue = new NBoundsLabel("", this.UniqueId, new NMargins(marginLeft, marginRight, 0, 0));
            lblTestValue.Tag = lblTestValue.Margins; //store margin for future use
            lblTestValue.Name = lblName;
            lblTestValue.Style = new NStyle();
            lblTestValue.Style.TextStyle = new Nevron.GraphicsCore.NTextStyle();
            lblTestValue.Style.TextStyle.FontStyle = new Nevron.GraphicsCore.NFontStyle(
                lblTestValue.Style.TextStyle.FontStyle.Name, 10);
            lblTestValue.Style.TextStyle.StringFormatStyle.HorzAlign = horzAlign;
            lblTestValue.Style.TextStyle.StringFormatStyle.VertAlign = vertAlign;
            lblTestValue.Style.TextStyle.FillStyle = new Nevron.GraphicsCore.NColorFillStyle(
                System.Drawing.Color.Blue);
            lblTestValue.Style.TextStyle.OffsetX = new Nevron.GraphicsCore.NLength(0, 
                Nevron.GraphicsCore.NGraphicsUnit.Pixel);
            lblTestValue.Style.TextStyle.OffsetY = new Nevron.GraphicsCore.NLength(0, 
                Nevron.GraphicsCore.NGraphicsUnit.Pixel);
            Labels.AddChild(lblTestValue);

            var protection = lblTestValue.Protection;
            protection.InplaceEdit = true;
            lblTestValue.Protection = protection;
            // The label starts hidden; ToogleTestValueVisible(true) shows it.
            lblTestValue.Visible = false;
        }
        #endregion ManageLabelForTestExecution
    }
}
