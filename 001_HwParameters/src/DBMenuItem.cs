using System;
using System.Drawing;

namespace HwParameters
{
    [Serializable()] // this is req to have data saved so binaryformatter can convert it to a binary file.
    public class DBMenuItem
    {
        public String Name { get; set; }
        public String ParentName { get; set; }
        public Boolean IsBase { get; set; }
    }

    public class DBMenuItemFull : DBMenuItem
    {
        public String Text { get; set; }
        public Image Image { get; set; }
    }
}
