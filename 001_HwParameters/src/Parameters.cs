/*
 * Links a host program to the dashboard through a shared object: the host fills in its delegate
 * fields, and the dashboard calls them. It also holds the control unit's parameters in
 * ParameterCollection and, in ActivePageParameters, the parameters each page needs. Lookups scan
 * ParameterCollection in order. Page lists are created on demand and locked while a parameter is
 * added. The two Update methods pass a Parameter on through the host's delegates and do nothing
 * while a delegate is unset. Static helpers clamp a value into a range, test characters for text
 * parameters and size an edit box.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using C1.Win.C1FlexGrid;

namespace HwParameters
{
	/// <summary>
	/// Priority handed to Parameter.CopyLight when a parameter is bound to a page; the dashboard
	/// models pass Normal unless told otherwise.
	/// </summary>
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

		#region Host links (set by the host program, called by the dashboard)
		public delegate object GetRegistryDelegate(string sKeyName, string sValueName, ref object vDefault);
		public delegate void LockUnlockWindowDelegate(System.Windows.Forms.Form oForm, out long hClient, string sSection);
		public delegate void GlobalKeyHandlerDelegate(System.Windows.Forms.KeyEventArgs e, out System.Windows.Forms.Form oForm);
		public delegate void ResetControlUnitDelegate(bool bAutoReset = false, string sMsgText1 = "", string sMsgText2 = "");
		public delegate double RestoreValueFromOriginDelegate(double fValue, int lParameterNumber, Parameter oParam = null);
		public delegate int SearchNextNumberDelegate(int lNumber, bool bForward, out bool bSearchBack, short wSearchMask);
		public delegate void FileDropDelegate(ref System.Windows.Forms.DragEventArgs e);

		/// <summary>
		/// Each host link stays null until the host assigns it; in this class only ParameterToHost
		/// and ParameterToDashboard are invoked, and both through a null check.
		/// </summary>
		public GetRegistryDelegate GetRegistry;
		public LockUnlockWindowDelegate LockUnlockWindow;
		public GlobalKeyHandlerDelegate GlobalKeyHandler;
		public Action<System.Windows.Forms.Form> ShowModalWindow;
		public Action<List<string>, List<string>> LoadFrmT;
		public ResetControlUnitDelegate ResetControlUnit;
		public Action<string, string> LoadCurveOrMap;
		public Action FillMenuForDB;
		public Action RenameMenu;
		public Action<bool> UpdateVersion;
		public Action ActiveParametersToHost;
		public OnParameterSet ParameterToHost;
		public OnParameterSet ParameterToDashboard;
		public Func<int, double, bool, string> GetParamFormat;
		public Func<int, bool> IsErrorNumber;
		public RestoreValueFromOriginDelegate RestoreValueFromOrigin;
		public Func<int, System.Windows.Forms.KeyEventArgs, double> ParamValueStepChange;
		public SearchNextNumberDelegate SearchNextNumber;
		public Func<bool, string[]> IsChangableUnits;
		public FileDropDelegate FileDrop;

		// further members the program (004, modDashboard) sets for the dashboard
		public delegate bool SetRegistryDelegate(string sKeyName, string sValueName, ref object vValue);
		public Func<int, System.Windows.Forms.KeyEventArgs, double> ParamValueStepChangeKey;
		public Func<double, double, double> GetGridDelta;
		public Action UpdateParamClass;
		public SetRegistryDelegate SetRegistry;
		public Action<string, string> DelRegistryValue;
		public bool bPortConfigAvailable;
		public OnNormValue NormValue;
		public OnUnnormValue UnnormValue;
		public Func<double, int, double> ConvertValueToOrigin;
		public Func<Parameter, Parameter> MakeNewUnit;
		/// <summary>
		/// Both name collections start empty rather than null, so callers can enumerate them before
		/// the host adds any names.
		/// </summary>
		public System.Collections.ObjectModel.Collection<string> FunctionNamesCurve = new System.Collections.ObjectModel.Collection<string>();
		public System.Collections.ObjectModel.Collection<string> FunctionNamesMap = new System.Collections.ObjectModel.Collection<string>();

		public bool UnitAngloAmerican;
		public int wLanguageIndex;
		public string sHelpFile;

		// parameters of the connected control unit
		public IEnumerable<Parameter> ParameterCollection = new List<Parameter>();

		// parameters each dashboard page shows, by page id
		public System.Collections.Concurrent.ConcurrentDictionary<string, System.Collections.ObjectModel.Collection<ParameterLight>> ActivePageParameters =
			new System.Collections.Concurrent.ConcurrentDictionary<string, System.Collections.ObjectModel.Collection<ParameterLight>>();
		#endregion

		#region Instance functions
		/// <summary>
		/// Walks the whole collection for each call and returns the first match, so with duplicate
		/// numbers the earlier entry wins; null means unknown, which NumberExist relies on.
		/// </summary>
		public Parameter Get(int lNumber)
		{
			foreach (Parameter p in ParameterCollection)
				if (p.lNumber == lNumber)
					return p;
			return null;
		}

		public bool NumberExist(int lNumber)
		{
			return Get(lNumber) != null;
		}

		// a page's list holds each parameter number once
		public void ActivePageParametersAdd(string sPageId, ParameterLight oParam)
		{
			// GetOrAdd creates the page's list on first use; the list itself is an ordinary
			// Collection, so the lock below serialises adds from several threads.
			var list = ActivePageParameters.GetOrAdd(sPageId, k => new System.Collections.ObjectModel.Collection<ParameterLight>());
			lock (list)
			{
				// Duplicates are judged by lNumber alone: if number 42 is already on the page with
				// Normal priority, a later copy with High priority is dropped, not replaced.
				foreach (ParameterLight p in list)
					if (p.lNumber == oParam.lNumber)
						return;
				list.Add(oParam);
			}
		}

		// a value the dashboard writes goes to the host
		public void UpdateToHost(Parameter oParam, string sValue = null)
		{
			// With no host delegate set, a written value goes nowhere and no error is raised.
			ParameterToHost?.Invoke(oParam, sValue);
		}

		// a value the host read goes to the dashboard
		public void UpdateToDashboard(Parameter oParam)
		{
			ParameterToDashboard?.Invoke(oParam);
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
			// 'A' (65) and 'é' (233) pass; '\n' fails as a control character and '€' (8364) fails
			// as wider than one byte.
			return cChar < 256 && !char.IsControl(cChar);
		}

		// characters a value of the parameter can take in an edit box
		public static int MaxLengthParametersValue(Parameter oParam)
		{
			if (oParam.bText)
				return (oParam.wFieldMaxIndex + 1) * (oParam.bWordOrByte ? 2 : 1);
			string sFormat = string.IsNullOrEmpty(oParam.sFormat) ? "0" : oParam.sFormat;
			// For numbers, it takes the longer of the formatted limits. With format "0.0", fParMin
			// -10 and fParMax 100, both "-10.0" and "100.0" have 5 characters, so the result is 5.
			// Formatting uses the current culture.
			return Math.Max(oParam.fParMin.ToString(sFormat).Length, oParam.fParMax.ToString(sFormat).Length);
		}
		#endregion
	}
}
