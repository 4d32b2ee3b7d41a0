using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using WinDashboard.HelperControls.Enums;
using WinDashboard.SetControls;
using WinDashboard.UserControls;

namespace WinDashboard.Dashboard
{
    /// <summary>
    /// The editor's selection: the page and control clicked last (CurPage/CurControl/CurDashObject),
    /// the selected controls (Global.SelectedControls) with their resize frame, and what the property
    /// grid shows.
    /// </summary>
    public class Selection
    {
        private readonly Helper o;

        internal Selection(Helper o)
        {
            this.o = o;
        }

        internal Pages CurPage { get; set; }
        internal Pages PrevPage { get; set; }
        internal Control CurControl { get; set; }
        internal DashObject CurDashObject { get; set; }

        private DBPanel Panel => CurControl == null ? null : CurControl as DBPanel ?? Functions.FindPanelOfControl(CurControl);

        /// <summary>Marks the groups' pages of group sGroupName selected (group row chosen in the grid).</summary>
        internal static void SetSelectionGroups(string sGroupName)
        {
            foreach (var g in Global.MainDashboard.TabGroups)
                g.Selected = g.ControlName == sGroupName;
        }

        /// <summary>Unmarks all groups; true when one was marked.</summary>
        internal static bool RemoveSelectionGroups()
        {
            bool bHad = false;
            foreach (var g in Global.MainDashboard.TabGroups)
            {
                bHad |= g.Selected;
                g.Selected = false;
            }
            return bHad;
        }

        /// <summary>The current page becomes the selected one (bAll: all other pages unselected too).</summary>
        internal void ChangePageSelection(bool bAll = true)
        {
            if (CurPage == null)
                return;
            if (bAll)
            {
                foreach (var p in Global.MainDashboard.PageList)
                    p.Selected = false;
            }
            else if (PrevPage != null)
                PrevPage.Selected = false;
            CurPage.Selected = true;
            Global.ActivePage = CurPage;
        }

        /// <summary>The page itself is selected: no control, the grid shows the page.</summary>
        internal void SelectionPage()
        {
            RemoveSelection();
            if (CurPage != null)
            {
                ChangePageSelection(true);
                o.CurrentForm.userPropertyGrid.SetObject(CurPage);
            }
        }

        internal void SetSelectionPage()
        {
            if (CurPage != null)
                CurPage.Selected = true;
        }

        internal void RemoveSelectionPage()
        {
            if (CurPage != null)
                CurPage.Selected = false;
        }

        /// <summary>A click on an element without a multi-selection: it alone is selected.</summary>
        internal void SelectionNone()
        {
            SelectionSimple();
        }

        /// <summary>A new element is selected alone.</summary>
        internal void SelectionCreate()
        {
            SelectionSimple();
        }

        internal void SelectionSimple()
        {
            if (CurControl == null)
                return;
            RemoveSelection();
            Global.SelectedControls.Add(CurControl);
            if (CurDashObject != null)
                CurDashObject.Selected = true;
            Global.selectionType = SelectionType.Simple;
            SetVisualSelection(true);
            if (CurDashObject != null)
                o.CurrentForm.userPropertyGrid.SetObject(CurDashObject, CurControl);
        }

        /// <summary>Ctrl-click: the element joins or leaves the selection.</summary>
        internal void SelectionGroupCtrl()
        {
            if (CurControl == null)
                return;
            if (Global.SelectedControls.Contains(CurControl))
            {
                Global.SelectedControls.Remove(CurControl);
                if (CurDashObject != null)
                    CurDashObject.Selected = false;
            }
            else
            {
                Global.SelectedControls.Add(CurControl);
                if (CurDashObject != null)
                    CurDashObject.Selected = true;
            }
            SetVisualSelection(true);
            if (Global.SelectedControls.Count == 1)
            {
                var d = Functions.GetDashObjectbyId(Functions.GetControlId(Global.SelectedControls[0]), CurPage);
                if (d != null)
                    o.CurrentForm.userPropertyGrid.SetObject(d, Global.SelectedControls[0]);
            }
        }

        /// <summary>Rubber band: the selection holds what the frame caught; a click on one of them keeps it.</summary>
        internal void SelectionGroup()
        {
            if (CurControl != null && !Global.SelectedControls.Contains(CurControl))
            {
                SelectionSimple();
                return;
            }
            SetVisualSelection(true);
        }

        /// <summary>Nothing selected; the frames go.</summary>
        internal void RemoveSelection()
        {
            foreach (var c in Global.SelectedControls.ToList())
            {
                var pg = Functions.FindPageOfControl(c);
                var d = pg == null ? null : Functions.GetDashObjectbyId(Functions.GetControlId(c), pg);
                if (d != null)
                    d.Selected = false;
            }
            SetVisualSelection(false);
            Global.SelectedControls.Clear();
            Global.selectionType = SelectionType.None;
        }

        /// <summary>Shows (or hides) the resize frame around the selection.</summary>
        internal void SetVisualSelection(bool bVisible)
        {
            var panel = Panel ?? (Global.SelectedControls.Count > 0 ? Functions.FindPanelOfControl(Global.SelectedControls[0]) : null);
            if (panel == null)
                return;
            panel.DrawResizeRectangle(bVisible && Global.SelectedControls.Count > 0 ? SizableRectAction.Show : SizableRectAction.Hide);
        }
    }
}
