/*
 * Extension helpers sort OperatorType values into groups: input, output, timer, comparison and
 * parameter-based. They also derive a format version, an enum name and a localized caption from a
 * type. IsCustomised combines the input and output sets. GetTextForCaption returns text only for
 * types that pass IsCustomised and gives an empty string for all others.
 */
using Nevron.Diagram;
using System;
using System.Linq;

namespace PLC
{
	public static class Extensions
	{
		public static bool IsCustomised(this OperatorType typeOperator)
		{
			return typeOperator.IsForInput() || typeOperator.IsForOuput();
		}

		public static bool IsBasedOnParameter(this OperatorType typeOperator)
		{
			return typeOperator == OperatorType.GetParameter
					|| typeOperator == OperatorType.GetConstant;
		}

		/// <summary>
		/// True for a parameter-based block (parameter or constant) that uses the given parameter slot;
		/// used to find the other blocks bound to the same parameter.
		/// </summary>
		internal static bool IsOperatorForSameParameter(this PLC.Models.Operator op, int paramIndex)
		{
			return op.Type.IsBasedOnParameter() && op.ParamIndex == paramIndex;
		}

		public static bool IsMenuPropertiesEnabled(this OperatorType typeOperator)
		{
			return typeOperator != OperatorType.ServiceText &&
					typeOperator != OperatorType.ServiceEmpty;
		}

		/// <summary>
		/// Выяснение версии оператора по его типу
		/// v1.0 - preferenced operators below 19
		/// v2.0 - preferenced operators above 18
		/// </summary>
		public static Int32 GetOperatorVersion(this OperatorType typeOperator)
		{
			// This depends on enum declaration order: any value declared before Governor yields 1,
			// ServiceText yields 1 wherever it sits, and every other value yields 2.
			if(typeOperator < OperatorType.Governor || typeOperator == OperatorType.ServiceText)
				return 1;

			return 2;
		}

		public static bool IsForInput(this OperatorType typeOperator)
		{
			// A new array is built and searched linearly on each call. Both parameter-based types
			// are in this set, so every type passing IsBasedOnParameter also passes IsForInput.
			return (new OperatorType[]
			{
				OperatorType.GetBinaryVar,
				OperatorType.GetConstant,
				OperatorType.GetParameter,
				OperatorType.GetVar
			}).Contains(typeOperator);
		}

		public static bool IsForOuput(this OperatorType typeOperator)
		{
			return (new OperatorType[]
			{
				OperatorType.SetVar,
				OperatorType.SetBinaryVar
			}).Contains(typeOperator);
		}

		public static bool IsForTimer(this OperatorType typeOperator)
		{
			return (new OperatorType[]
			{
				OperatorType.TimerOffDelay,
				OperatorType.TimerOnDelay
			}).Contains(typeOperator);
		}

		public static bool IsForComparison(this OperatorType typeOperator)
		{
			return (new OperatorType[]
			{
				OperatorType.Equal,
				OperatorType.Not_Equal,
				OperatorType.Lower_Equal,
				OperatorType.Greater_Equal,
				OperatorType.Lower_Than,
				OperatorType.Greater_Than
			}).Contains(typeOperator);
		}

		public static string GetName(this OperatorType typeOperator)
		{
			// Enum.GetName returns null for a value that matches no declared member, such as an
			// out-of-range cast integer.
			return Enum.GetName(typeof(OperatorType), typeOperator);
		}
		public static String GetTextForCaption(this OperatorType op)
		{
			// Get and set variants of the same kind share one caption. Any type not matched here
			// falls through to String.Empty.
			if (op.IsCustomised())
			{
				switch (op)
				{
					case OperatorType.GetParameter:
						return Global.sLanguage(1665); //Параметры
					case OperatorType.GetConstant:
						return Global.sLanguage(2236); //Константы
					case OperatorType.GetVar:
					case OperatorType.SetVar:
						return Global.sLanguage(2237); //Переменные
					case OperatorType.GetBinaryVar:
					case OperatorType.SetBinaryVar:
						return Global.sLanguage(2238); //Дискретные переменные
				}
			}
			return String.Empty;
		}
	}
}
