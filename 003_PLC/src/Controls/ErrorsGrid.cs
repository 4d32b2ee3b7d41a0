/*
 * Shows a list of issues (errors, warnings and information) in a flex grid with four columns: row
 * number, notification type, element and description. ShowWarningErrors clears the grid and writes
 * one row per issue through AddText. It then pads the grid with blank rows and numbers the filled
 * rows. Each filled row keeps its IssuesItem as user data on the type cell, which SetLanguage
 * reads back to rewrite texts. Issues with an operator id also keep it as row user data, which a
 * double-click passes to the caller's action.
 */
using C1.Win.C1FlexGrid;
using PLC.Models;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace PLC.Controls
{
    public class ErrorsGrid
    {
        internal C1FlexGrid flxGrid;
        private Action<Guid> ActionOnDoubleClick;
        /// <summary>
        /// Maps an operator id to the text shown for that element. If this function is null, the
        /// element and description receive null as the element text.
        /// </summary>
        private Func<Guid, string> GetTextElement;
        private const string cellStyleWithErrorText = "TextStyleError";
        private const string cellStyleWithWarningText = "TextStyleWarning";
        private const string cellStyleWithInfoText = "TextStyleInfo";
        /// <summary>
        /// Minimum row count, including the header row, so an empty list still shows blank lines.
        /// It is also the count above which blank rows are no longer reused.
        /// </summary>
        private int defaultRowsCount = 5;
        private Dictionary<string, string> dict = new Dictionary<string, string>();

        /// <summary>
        /// These values double as column indexes, so their order must match the four columns set up
        /// in StartInitialization.
        /// </summary>
        enum ColName
        {
            Number,
            NotificationType,
            Element,
            Description
        }

        internal enum eRowsState
        {
            Information,
            Error,
            Warning
        }

        public ErrorsGrid(C1FlexGrid grid, Action<Guid> doubleClickInGridAction, Func<Guid, string> func)
        {
            flxGrid = grid;
            flxGrid.Resize += FlxGrid_Resize;
            flxGrid.MouseDoubleClick += FlxGrid_MouseDoubleClick;
            flxGrid.DrawMode = DrawModeEnum.OwnerDraw;
            flxGrid.OwnerDrawCell += flxGrid_OwnerDrawCell;

            ActionOnDoubleClick = doubleClickInGridAction;
            GetTextElement = func;

            StartInitialization();
        }

        /// <summary>
        /// Paints the type cell of a selected error row in yellow; every other cell keeps its own
        /// style. A row counts as an error row only by the name of the style on its type cell,
        /// which UpdateCellStyle sets.
        /// </summary>
        private void flxGrid_OwnerDrawCell(object sender, OwnerDrawCellEventArgs e)
        {
            string highlightStyle = "ErrorCellHighlight";

            try
            {
                CellStyle cellStyleWithError = flxGrid.GetCellStyle(e.Row, (int)ColName.NotificationType);

                if (cellStyleWithError == null || cellStyleWithError?.Name != cellStyleWithErrorText)
                {
                    return;
                }

                if (!flxGrid.Selection.ContainsRow(e.Row))
                {
                    return;
                }

                if (flxGrid.Selection.ContainsRow(e.Row) && e.Col == (int)ColName.NotificationType)
                {
                    flxGrid.Styles.Add(highlightStyle);
                    flxGrid.Styles[highlightStyle].ForeColor = Color.Yellow;
                    e.Style = flxGrid.Styles[highlightStyle];
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
        }

        /// <summary>
        /// Only rows that hold row user data respond. AddTextWithLink sets it just for issues with
        /// a non-empty operator id, so header, blank and unlinked rows are ignored. The id is read
        /// back through its string form before the action is called.
        /// </summary>
        private void FlxGrid_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            int indexRow = flxGrid.HitTest(e.X, e.Y).Row;

            if (indexRow < 0 || flxGrid.Rows[indexRow].UserData == null)
            {
                return;
            }

            if (Guid.TryParse(((IssuesItem)flxGrid.Rows[indexRow].UserData).OperatorId.ToString(), out Guid id))
            {
                ActionOnDoubleClick.Invoke(id);
            }
        }
        /// <summary>
        /// Sets up one fixed header row, four columns and read-only list-box selection. It then
        /// writes the captions and texts and pads the grid to defaultRowsCount rows.
        /// </summary>
        private void StartInitialization()
        {
            flxGrid.Rows.Fixed = 1;
            flxGrid.Rows.Count = 2;
            flxGrid.Cols.Count = 4;

            flxGrid.ExtendLastCol = true;
            flxGrid.BackColor = flxGrid.Styles.Normal.BackColor;
            flxGrid.Styles.EmptyArea.BackColor = flxGrid.Styles.Normal.BackColor;
            flxGrid.Styles.EmptyArea.Border.Style = BorderStyleEnum.None;
            flxGrid.FocusRect = FocusRectEnum.None;

            flxGrid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle;
            flxGrid.AllowEditing = false;
            flxGrid.AllowSorting = AllowSortingEnum.None;
            flxGrid.KeyActionEnter = KeyActionEnum.None;
            flxGrid.SelectionMode = SelectionModeEnum.ListBox;
            flxGrid.AllowResizing = AllowResizingEnum.Columns;
            flxGrid.AllowDragging = AllowDraggingEnum.None;
            flxGrid.DropMode = DropModeEnum.None;
            flxGrid.ScrollOptions = ScrollFlags.ShowScrollTips;
            flxGrid.ScrollBars = ScrollBars.Both;
            flxGrid.Row = 1;

            SetCaption();

            SetLanguage();
            UpdateRowsCount();
        }

        internal void SetCaption()
        {
            flxGrid.Cols[(int)ColName.NotificationType].Caption = Global.sLanguage(2196);
            flxGrid.Cols[(int)ColName.Element].Caption = Global.sLanguage(2195);
            flxGrid.Cols[(int)ColName.Description].Caption = Global.sLanguage(112);
        }

        internal void ShowWarningErrors(List<IssuesItem> collErrors)
        {
            // Clears content from row 1 to the last row across every column, then shrinks the grid
            // to the header plus one row, so the first issue reuses row 1.
            flxGrid.Clear(ClearFlags.Content, 1, 0, flxGrid.Rows.Count - 1, flxGrid.Cols.Count - 1);
            flxGrid.Rows.Count = 2;

            foreach (IssuesItem err in collErrors)
            {
                AddTextWithLink(err);
            }

            UpdateRowsCount();
            GenerateRowIndexes();
            flxGrid.AutoSizeCols();
        }

        /// <summary>
        /// Returns the first row, counting from 1, whose type cell is empty. It returns -1 when no
        /// such row exists or when the grid already has more than defaultRowsCount rows. Example:
        /// after the reset to 2 rows, the first issue gets row 1; the second call returns -1, so
        /// AddText appends row 2.
        /// </summary>
        private int GetRowIndexForRecord()
        {
            if (flxGrid.Rows.Count > defaultRowsCount)
            {
                return -1;
            }

            for (int i = 1; i < flxGrid.Rows.Count; i++)
            {
                if (flxGrid.GetData(i, (int)ColName.NotificationType) == null)
                {
                    return i;
                }
            }

            return -1;
        }

        /// <summary>
        /// A reused row is set back to null, so it does not keep a link to an earlier issue.
        /// </summary>
        private void AddTextWithLink(IssuesItem issue)
        {
            int nRow = AddText(issue);

            if (issue.OperatorId != Guid.Empty)
            {
                flxGrid.Rows[nRow].UserData = issue;
            }
            else
            {
                flxGrid.Rows[nRow].UserData = null;
            }
        }

        internal int AddText(IssuesItem issue)
        {
            int rowI = GetRowIndexForRecord();

            if (rowI == -1)
            {
                flxGrid.Rows.Add(1);
                rowI = flxGrid.Rows.Count - 1;
            }

            flxGrid.Row = 1;

            SetTextInRow(rowI, issue);

            flxGrid.SetUserData(rowI, (int)ColName.NotificationType, issue); // Set Tag

            // If the issue type matches none of warning, error or information, no style is applied
            // and the type cell keeps the normal style.
            CellStyle cs_notificationStyle = UpdateCellStyle(issue.Warning_ErrorsType);

            if (cs_notificationStyle != null)
            {
                flxGrid.SetCellStyle(rowI, (int)ColName.NotificationType, cs_notificationStyle);
            }

            return rowI;
        }

        /// <summary>
        /// Each branch adds a named style based on Normal. Later checks overwrite earlier ones, so
        /// if a type matched more than one check, information would win over error, and error over
        /// warning.
        /// </summary>
        private CellStyle UpdateCellStyle(Issues warning_Errors)
        {
            CellStyle style = null;

            if (warning_Errors.IsWarning())
            {
                style = flxGrid.Styles.Add(cellStyleWithWarningText, flxGrid.Styles.Normal);
                style.Font = new Font(style.Font.Name, style.Font.Size, FontStyle.Bold);
                style.ForeColor = Color.Blue;
            }

            if (warning_Errors.IsError())
            {
                style = flxGrid.Styles.Add(cellStyleWithErrorText, flxGrid.Styles.Normal);
                style.Font = new Font(style.Font.Name, style.Font.Size, FontStyle.Bold);
                style.ForeColor = Color.Red;
            }

            if (warning_Errors.IsInformation())
            {
                style = flxGrid.Styles.Add(cellStyleWithInfoText, flxGrid.Styles.Normal);
                style.Font = new Font(style.Font.Name, style.Font.Size);
                style.ForeColor = Color.Black;
            }

            return style;
        }

        private string SetTextIssues(Issues warning_Errors)
        {
            if (warning_Errors.IsWarning())
            {
                return Global.sLanguage(697); // "Warning";
            }
            if (warning_Errors.IsError())
            {
                return Global.sLanguage(20); // "Error";
            }
            if (warning_Errors.IsInformation())
            {
                return Global.sLanguage(138); // "Information";
            }

            return string.Empty;
        }

        /// <summary>
        /// Rewrites the captions and row texts in the current language from the IssuesItem kept on
        /// each type cell, so the caller does not need to refill the rows.
        /// </summary>
        public void SetLanguage()
        {
            SetCaption();

            for (int i = 1; i < flxGrid.Rows.Count; i++)
            {
                if(flxGrid.GetUserData(i, (int)ColName.NotificationType) != null && flxGrid.GetUserData(i, (int)ColName.NotificationType) is IssuesItem)
                {
                    IssuesItem issuesItem = (IssuesItem)flxGrid.GetUserData(i, (int)ColName.NotificationType);

                    SetTextInRow(i, issuesItem);
                }
            }

            flxGrid.AutoSizeCols();
        }

        private void SetTextInRow(int row, IssuesItem issue)
        {
            flxGrid.SetData(row, (int)ColName.NotificationType, SetTextIssues(issue.Warning_ErrorsType));
            // The description uses the related operator's element text, which can differ from the
            // operator shown in the Element column.
            flxGrid.SetData(row, (int)ColName.Description, issue.Warning_ErrorsType.GetDescription(GetTextElement?.Invoke(issue.RelatedOperatorId), issue.Details));
            // The Element column is written only when the issue has an operator name, but its text
            // comes from GetTextElement for the operator id, not from the name itself.
            if(!string.IsNullOrEmpty(issue.OperatorName))
            {
                flxGrid.SetData(row, (int)ColName.Element, GetTextElement?.Invoke(issue.OperatorId));
            }
        }

        private void UpdateRowsCount()
        {
            if (flxGrid.Rows.Count < defaultRowsCount)
            {
                flxGrid.Rows.Count = defaultRowsCount;
            }
        }

        /// <summary>
        /// Writes 1, 2, 3 and so on into the Number column and stops at the first row with an empty
        /// type cell, so blank padding rows stay unnumbered.
        /// </summary>
        private void GenerateRowIndexes()
        {
            for (int i = 1; i < flxGrid.Rows.Count; i++)
            {
                if (flxGrid.GetData(i, (int)ColName.NotificationType) == null)
                {
                    return;
                }

                flxGrid.SetData(i, (int)ColName.Number, i);
            }
        }

        private System.Drawing.Color GetColor(eRowsState rowsState)
        {
            switch (rowsState)
            {
                case eRowsState.Information:
                    return System.Drawing.Color.Black;
                case eRowsState.Error:
                    return System.Drawing.Color.Red;
                case eRowsState.Warning:
                    return System.Drawing.Color.Blue;
                default:
                    return System.Drawing.Color.Black;
            }
        }

        /// <summary>
        /// With one fixed row and no frozen rows, the new count is the old count minus the rows
        /// from 1 to the second-to-last whose Number cell is empty. For example, 5 rows with only
        /// rows 1 and 2 numbered gives 4. If that many rows fit the client height at the header
        /// row's height, the count grows to as many rows as fit the full height; for example, 200 /
        /// 20 gives 10. A horizontal scroll bar's height is subtracted only when that is the sole
        /// visible scroll bar.
        /// </summary>
        private void FlxGrid_Resize(object sender, EventArgs e)
        {
            C1FlexGrid fg = (C1FlexGrid)sender;
            int rowsCount = 0;

            rowsCount = fg.Rows.Count;
            for (int i = 1; i < fg.Rows.Count - 1; i++)
            {
                if (fg.GetData(i, (int)ColName.Number) == null)
                {
                    rowsCount--;
                }
            }

            fg.Rows.Count = rowsCount + fg.Rows.Fixed + fg.Rows.Frozen - 1;

            if (fg.Rows.Count <= (fg.ClientSize.Height - (fg.ScrollBarsVisible == ScrollBars.Horizontal ? SystemInformation.HorizontalScrollBarHeight : 0)) / fg.Rows[0].HeightDisplay)
            {
                fg.Rows.Count = (fg.ClientSize.Height) / fg.Rows[0].HeightDisplay;
            }
        }
    }
}
