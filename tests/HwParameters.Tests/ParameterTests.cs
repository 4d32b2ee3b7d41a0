/*
 * Checks that Parameter.Copy, CopyLight and ToParameterPLC carry every public property value over,
 * by filling a Parameter through reflection and comparing property by property.
 */
using System.Collections.Generic;
using System.Reflection;
using HwParameters;
using Xunit;

namespace HwParameters.Tests
{
	public class ParameterTests
	{
		// every property gets a value of its own, so a property that a copy leaves out shows
		private static Parameter Filled()
		{
			Parameter oPar = new Parameter();
			// i is raised before use, so the first property gets 2, a double in fourth place 5.5
			// and a string in fifth "s6"; other types keep defaults.
			int i = 1;
			foreach (PropertyInfo p in typeof(Parameter).GetProperties())
			{
				i++;
				if (p.PropertyType == typeof(bool)) p.SetValue(oPar, true);
				else if (p.PropertyType == typeof(int)) p.SetValue(oPar, i);
				else if (p.PropertyType == typeof(short)) p.SetValue(oPar, (short)i);
				else if (p.PropertyType == typeof(double)) p.SetValue(oPar, i + 0.5);
				else if (p.PropertyType == typeof(string)) p.SetValue(oPar, "s" + i);
			}
			oPar.ClearTextValues = new Dictionary<int, string> { { 0, "Off" } };
			oPar.ParPossibleValues = new System.Collections.ObjectModel.Collection<KeyValuePair<int, string>>();
			return oPar;
		}

		[Fact]
		public void Copy_KeepsEveryValue()
		{
			Parameter oPar = Filled();
			Parameter oCopy = oPar.Copy();
			Assert.NotSame(oPar, oCopy);
			foreach (PropertyInfo p in typeof(Parameter).GetProperties())
				Assert.True(Equals(p.GetValue(oPar), p.GetValue(oCopy)), p.Name);
			Assert.True(oPar.Equals(oCopy));
		}

		[Fact]
		public void CopyLight_AndToParameterPLC_KeepTheirValues()
		{
			Parameter oPar = Filled();
			ParameterLight oLight = oPar.CopyLight(priorityType.High);
			Assert.Equal(priorityType.High, oLight.PriorityType);
			ParameterPLC oPlc = oPar.ToParameterPLC();
			foreach (object oTarget in new object[] { oLight, oPlc })
				foreach (PropertyInfo p in oTarget.GetType().GetProperties())
				{
					// Target properties with no same-named Parameter property are skipped.
					PropertyInfo pSource = typeof(Parameter).GetProperty(p.Name);
					if (pSource != null)
						Assert.True(Equals(pSource.GetValue(oPar), p.GetValue(oTarget)), oTarget.GetType().Name + "." + p.Name);
				}
		}
	}
}
