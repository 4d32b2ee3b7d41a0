using System;
using System.Runtime.Serialization.Formatters.Binary;

namespace HwParameters
{
    public class ParameterLight
	{
        public int lNumber { get; set; }
		[NonSerialized()] //this is for when we send the array to the sph plugin, the value will not convert well, so we ignore it. We only need a unique and simple to use property that will be sent to the sph plugin
		private double _fvalue;
        public double fValue { get { return _fvalue; } set { _fvalue = value; } }
        public string sUnit { get; set; }
        public Int16 wListNumber { get; set; }
		public priorityType PriorityType { get; set; }
	}
}
