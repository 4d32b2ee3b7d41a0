using System;
using System.Runtime.Serialization.Formatters.Binary;

namespace HwParameters
{
    [Serializable()]
    public class ParameterPLC
	{
		#region "IEquatable implementation"

		/// <summary>
		/// Returns true if the property values are the sames
		/// It does not cover the Child parameters
		/// </summary>
		/// <returns>true if the property values are the sames</returns>
		/// <param name="other"></param>
		public bool IsEqual(ParameterPLC other)
		{
			if (other == null)
				return false;

			if (this.bBit.Equals(other.bBit))
				if (this.bHexValue.Equals(other.bHexValue))
					if (this.bText.Equals(other.bText))
						if (this.bWordOrByte.Equals(other.bWordOrByte))
							if (this.fNk.Equals(other.fNk))
								if (this.fParMax.Equals(other.fParMax))
									if (this.fParMin.Equals(other.fParMin))
										if (this.lNumber.Equals(other.lNumber))
											if (string.Equals(this.sFormat, other.sFormat))
												if (string.Equals(this.sName, other.sName))
													if (string.Equals(this.sUnit, other.sUnit))
														if (this.wLevel.Equals(other.wLevel))
															if (this.wListNumber.Equals(other.wListNumber))
																return true;
			return false;
		}
		#endregion

		public int lNumber { get; set; }
        public string sName { get; set; } //this is always the true name of the parameter (sometimes for reknotting, IHGM and cathegory 17, we don't have to change it but use the cleantext feature)
		public string sNameShort { get; set; } // in some cases the name changes in order to reduce the characters, avoiding to see some strings cut, for this reason is included
        public String sUnit { get; set; }
        public Int16 wLevel { get; set; }
        public Boolean bHexValue { get; set; }
        public Boolean bText { get; set; }
        public Boolean bBit { get; set; }
        public Boolean bWordOrByte { get; set; }
        public double fNk { get; set; }
        public string sFormat { get; set; }
        public double fParMin { get; set; }
        public double fParMax { get; set; }
        public int lUnValue { get; set; }
        private double _fvalue;
        public double fValue
		{
            get { return _fvalue; }

			set
			{
				_fvalue = value;
		    }
        }
        public Int16 wListNumber { get; set; }
	}
}
