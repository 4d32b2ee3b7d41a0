/*
 * Checks three behaviours of BasicForm once it is shown. In a form that also implements
 * Parameters.IFlexGridWithFilter, the grid editor refuses backslash and caret in the filter row. A
 * plain BasicForm lets the same keys through, and closing an MDI parent leaves a BasicForm child
 * open. Keys reach the grid through TestGrid, which raises its key-press-edit path directly.
 */
using System.Collections.Generic;
using System.Drawing;
using C1.Win.C1FlexGrid;
using HwParameters;
using Xunit;

namespace HwParameters.Tests
{
	public class BasicFormTests
	{
		private class TestGrid : C1FlexGrid
		{
			/// <summary>
			/// Raises KeyPressEdit for column 1 of the given row as if the key were typed in the
			/// cell editor; the result is true only when a handler set Handled, meaning the key was
			/// refused.
			/// </summary>
			public bool TypeInEditor(int row, char key)
			{
				KeyPressEditEventArgs e = new KeyPressEditEventArgs(row, 1, key);
				OnKeyPressEdit(e);
				return e.Handled;
			}
		}

		private class ListForm : BasicForm, Parameters.IFlexGridWithFilter
		{
			public readonly TestGrid oGrid = new TestGrid();
			/// <summary>
			/// The grid sits inside a Panel rather than directly on the form, so the test covers a
			/// grid one level down in the control tree.
			/// </summary>
			public ListForm() { Controls.Add(new System.Windows.Forms.Panel()); Controls[0].Controls.Add(oGrid); }
			public Color? ZebraColor { get { return null; } }
			/// <summary>
			/// Row 1 is the filter row, which is why row 2 in the first test must let a backslash
			/// through.
			/// </summary>
			public int FilterRowIndex { get { return 1; } }
			public int ListTopRow { get; set; }
			public int ListCurrRow { get; set; }
			public Dictionary<int, Parameters.VisibleState> OCollFieldParametersInfoForView { get; set; }
			public void ListFont() { }
			public void FilterByParamNumber(object[] oParamNumbers, C1FlexGrid oGrid = null) { }
			public void FilterbySelectedRowsClear(C1FlexGrid oGrid = null) { }
			public void CheckVisibilityListRows(C1FlexGrid oGrid = null, bool bFilterActive = false) { }
			public void SetCommonFilter(string sTextForSearch, C1FlexGrid oGrid = null) { }
			public void ClearFieldIndexesInList() { }
			public bool IsFilterRowCompletelyEmpty(ref C1FlexGrid sObj, int iCol) { return true; }
			public void CutList(ref bool bShowMsg, ref C1FlexGrid sObj) { }
			public void MakeContextMenuList(ref C1FlexGrid sObj, int iVisibledRowsCount) { }
			public void SetLanguageText() { }
		}

		[Fact]
		public void FilterRow_RefusesBackslashAndCaret_OtherRowsAndKeysPass()
		{
			using (ListForm oForm = new ListForm())
			{
				oForm.Show(); // Load wires the grids nested in the form
				Assert.True(oForm.oGrid.TypeInEditor(1, '\\'));
				Assert.True(oForm.oGrid.TypeInEditor(1, '^'));
				Assert.False(oForm.oGrid.TypeInEditor(1, 'a'));
				Assert.False(oForm.oGrid.TypeInEditor(2, '\\'));
			}
		}

		[Fact]
		public void FormWithoutFilter_LeavesTheEditorKeysAlone()
		{
			TestGrid oGrid = new TestGrid();
			using (BasicForm oForm = new BasicForm())
			{
				oForm.Controls.Add(oGrid);
				oForm.Show();
				Assert.False(oGrid.TypeInEditor(1, '\\'));
			}
		}

		[Fact]
		public void MdiParentClosing_IsCancelledForTheChild()
		{
			using (System.Windows.Forms.Form oMain = new System.Windows.Forms.Form { IsMdiContainer = true })
			using (BasicForm oChild = new BasicForm { MdiParent = oMain })
			{
				oMain.Show();
				oChild.Show();
				oMain.Close();
				Assert.True(oChild.Visible);
			}
		}
	}
}
