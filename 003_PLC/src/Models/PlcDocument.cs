/*
 * A drawing document for the PLC diagram that also carries the code, hardware type and software
 * version strings. A new document starts at 1550 by 1250.
 */
using Nevron.Diagram;
using System;

namespace PLC.Models
{
    [Serializable]
    public class PlcDocument : NDrawingDocument
    {
        public string PlcCode { get; set; }
        public string HardWareTyp { get; set; }
        public string SoftWareVersion { get; set; }

        public PlcDocument()
        {
            Width = 1550;
            Height = 1250;
        }
    }
}
