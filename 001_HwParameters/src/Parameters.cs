using System;
using System.Collections.Generic;
using System.Drawing;
using C1.Win.C1FlexGrid;

namespace HwParameters
{
	public enum priorityType
	{
		Undefined,
		Normal,
		Medium,
		High,
		GaugeControl,
		Dashboard,
		Dschbd
	}

	public class Parameters
	{
		#region Delegates
		public delegate void PutTextDelegate(ref byte[] src, ref byte[] dst, int len);
		public delegate double OnNormValue(int iParamNumber, int iValue);
		public delegate int OnUnnormValue(int iParamNumber, double fValue);
		public delegate void OnParameterSet(Parameter par, string sValue = null);

		// byte transform of the configuration files (config.ini, .dsh); the host program sets it
		public static PutTextDelegate PutText;
		#endregion

		#region Types
		public enum VisibleState
		{
			Hidden,
			Visible
		}

		public interface IFlexGridWithFilter
		{
			Color? ZebraColor { get; }
			int FilterRowIndex { get; }
			int ListTopRow { get; set; }
			int ListCurrRow { get; set; }
			Dictionary<int, VisibleState> OCollFieldParametersInfoForView { get; set; }
			void ListFont();
			void FilterByParamNumber(object[] oParamNumbers, C1FlexGrid oGrid = null);
			void FilterbySelectedRowsClear(C1FlexGrid oGrid = null);
			void CheckVisibilityListRows(C1FlexGrid oGrid = null, bool bFilterActive = false);
			void SetCommonFilter(string sTextForSearch, C1FlexGrid oGrid = null);
			void ClearFieldIndexesInList();
			bool IsFilterRowCompletelyEmpty(ref C1FlexGrid sObj, int iCol);
			void CutList(ref bool bShowMsg, ref C1FlexGrid sObj);
			void MakeContextMenuList(ref C1FlexGrid sObj, int iVisibledRowsCount);
			void SetLanguageText();
		}
		#endregion

		#region Static functions
		// puts a value outside [fMin, fMax] back: below to oDefLow (else fMin), above to oDefHigh (else oDefLow, else fMax)
		public static void ValueRangeChecking(ref double fValue, double fMin, double fMax, object oDefLow = null, object oDefHigh = null)
		{
			if (fValue < fMin)
				fValue = oDefLow == null ? fMin : Convert.ToDouble(oDefLow);
			else if (fValue > fMax)
				fValue = oDefHigh != null ? Convert.ToDouble(oDefHigh) : oDefLow != null ? Convert.ToDouble(oDefLow) : fMax;
		}

		// characters a text parameter of the device can hold: printable one-byte characters
		public static bool IsCharForTextParameterValid(char cChar)
		{
			return cChar < 256 && !char.IsControl(cChar);
		}

		// characters a value of the parameter can take in an edit box
		public static int MaxLengthParametersValue(Parameter oParam)
		{
			if (oParam.bText)
				return (oParam.wFieldMaxIndex + 1) * (oParam.bWordOrByte ? 2 : 1);
			string sFormat = string.IsNullOrEmpty(oParam.sFormat) ? "0" : oParam.sFormat;
			return Math.Max(oParam.fParMin.ToString(sFormat).Length, oParam.fParMax.ToString(sFormat).Length);
		}
		#endregion
	}
}
