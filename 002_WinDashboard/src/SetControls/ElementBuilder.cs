/*
 * Builds dashboard page elements, each a WinForms control paired with a DashObject model, and
 * gives every control the shared mouse and focus handlers and a context menu. Subclasses supply
 * the element Type, the control and how the model is shown on it. CreateElement places a new
 * element or a paste of a copy, Recreate puts one back from an undo record, and Delete takes one
 * off its page. The control's Tag holds the model Id, which is how Delete finds the model again.
 * Adding keeps the page's typed collection, ZOrderDisplay and ControlNames in step.
 */
using System;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using WinDashboard.Dashboard;
using WinDashboard.Dashboard.Enums;
using WinDashboard.HelperControls.Enums;
using WinDashboard.UserControls;

namespace WinDashboard.SetControls
{
    internal static class ControlExtensions
    {
        /// <summary>The page panel the control (or its host) sits on.</summary>
        internal static DBPanel FindPanelOfControl(this Control c)
        {
            return Functions.FindPanelOfControl(c);
        }
    }

    /// <summary>
    /// Common part of the element builders (pattern of SetControls.Label/Line): builds the on-page control
    /// and its model, keeps the page's element list, ZOrderDisplay and ControlNames in step, and records
    /// fresh elements for undo.
    /// </summary>
    internal abstract class ElementBuilder<TModel, TControl>
        where TModel : DashObject, new()
        where TControl : Control
    {
        /// <summary>
        /// Used as the model's Type, for the matched free location on the page, and for the default
        /// menu Title.
        /// </summary>
        protected abstract ObjectType Type { get; }

        /// <summary>The page's list of this element kind (the Pages property of type Collection&lt;TModel&gt;).</summary>
        protected static Collection<TModel> List(Pages pg)
        {
            // First throws if Pages has no property of type Collection<TModel>. If several match,
            // the first one returned by reflection is used.
            var prop = typeof(Pages).GetProperties().First(p => p.PropertyType == typeof(Collection<TModel>));
            var list = (Collection<TModel>)prop.GetValue(pg);
            // A missing list is created and stored back on the page, so later Add calls reach the
            // page and not a detached list.
            if (list == null)
            {
                list = new Collection<TModel>();
                prop.SetValue(pg, list);
            }
            return list;
        }

        /// <summary>A fresh control with its default size and the element's own event handlers.</summary>
        protected abstract TControl NewControl(Helper o);

        /// <summary>Shows the model on the control (beyond place and size).</summary>
        protected virtual void ToControl(TModel m, TControl c, Helper o)
        {
        }

        /// <summary>Defaults of a fresh model (beyond id, type, place and size).</summary>
        protected virtual void InitModel(TModel m, TControl c)
        {
        }

        /// <summary>
        /// Shown in bold as the first context menu item.
        /// </summary>
        protected virtual string Title => Functions.GetTypeName(Type);

        /// <summary>
        /// Called after the conditions entries and before the separator that precedes Properties,
        /// so subclass items appear between them.
        /// </summary>
        protected virtual void ExtraMenus(DBMenuStrip dbMenuStrip, ToolStripMenuItem title, ref ContextMenuStrip menu)
        {
        }

        protected TControl Setup(Helper o, Point location)
        {
            var c = NewControl(o);
            // A fresh Guid is the element id. GetElement replaces it with the stored Id.
            c.Tag = Guid.NewGuid().ToString();
            c.Location = location;
            c.MouseMove += o.OnMouseMove;
            c.MouseDown += o.OnMouseDown;
            c.MouseUp += o.OnMouseUp;
            c.GotFocus += o.GotFocus;
            c.ContextMenuStrip = createContextMenuStrip(o);
            return c;
        }

        /// <summary>
        /// InitModel runs last, so a subclass can override any of these defaults.
        /// </summary>
        protected TModel SetupObject(TControl c)
        {
            var m = new TModel
            {
                Id = c.Tag.ToString(),
                Type = Type,
                Location = c.Location,
                Size = c.Size,
                English = ""
            };
            InitModel(m, c);
            return m;
        }

        /// <summary>New element (copy null) at a free place, recorded for undo; or a paste/clone of copy offset by Global.pastePoint.</summary>
        protected TControl CreateElement(Helper o, TModel copy, bool bClone, Action<TModel> init = null)
        {
            // Any failure shows an error box and returns null, so callers must handle a null
            // control.
            try
            {
                var activePage = o.FindActivePage()[Global.StandardPanelListIndex];
                var bPaste = copy != null;
                var matchLocation = activePage.SetMatchedLocation(Type);
                // A paste offsets the copy. For example, a copy at (40,60) with pastePoint (10,10)
                // lands at (50,70).
                var location = bPaste ? Point.Add(copy.Location, (Size)Global.pastePoint) : matchLocation;
                var ctrl = Setup(o, location);
                var model = SetupObject(ctrl);
                // init sees the model after InitModel and before the paste branch.
                init?.Invoke(model);
                var activePanel = o.FindActivePanel()[Global.StandardPanelListIndex];
                if (copy != null)
                {
                    copy.Copy(ref model);
                    model.Update(ctrl, bPaste);
                    ToControl(model, ctrl, o);
                    activePage.SetDashObjName(model);
                    // Converts a scrolled panel position to content coordinates. With
                    // AutoScrollPosition (0,-40), Y 70 is stored as 110. Recreate adds the scroll
                    // back.
                    model.Location -= new Size(activePanel.AutoScrollPosition);
                    if (ctrl is IEnabled e)
                        e.IsEnabled = model.Enabled();
                    if (model.Parameter != null)
                    {
                        activePage.AddParams(model.Parameter.lNumber);
                        model.AddParametersToPage(activePage.Id, HwParameters.priorityType.Normal);
                    }
                }
                else
                {
                    ToControl(model, ctrl, o);
                    // The new-element path makes no scroll correction, so the scroll is reset to
                    // the origin to keep the model location equal to the content location.
                    activePanel.AutoScrollPosition = new Point(0, 0);
                    Global.selectionType = SelectionType.Create;
                    activePage.SetDashObjName(model);
                    // Only this new-element path records undo here. The paste path records nothing
                    // in this method.
                    Global.ActivePage.UnDoObject.InsertUndoRedo(model, activePage.Id, ctrl.Tag.ToString());
                }
                model.SetTooltip(ctrl, o.CurrentForm);

                // These three registrations belong together. Delete removes the model from this
                // list itself and passes it to RemoveAllReferences for the rest.
                List(activePage).Add(model);
                activePage.ZOrderDisplay.Add(model.Id);
                activePage.ControlNames.Add(model.ControlName);
                Global.wSearchMask = 1;

                activePanel.Controls.Add(ctrl);
                ctrl.BringToFront();
                ctrl.Focus();
                // Clones are added without changing the selection.
                if (!bClone)
                    o.SetSelection(ctrl);
                activePanel.Update();
                return ctrl;
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
                return null;
            }
        }

        /// <summary>Puts back an element from an undo record (on the panel when its page is shown).</summary>
        internal Control Recreate(Helper o, DashObjectChange dashObjChange)
        {
            try
            {
                // The cast throws if the record holds another model type. The catch then returns
                // null.
                var model = (TModel)dashObjChange.dashObject;
                // Falls back to the active standard panel when the record's page has no panel.
                var activePanel = o.FindPanelofPage(dashObjChange.pageId) ?? o.FindActivePanel()[Global.StandardPanelListIndex];
                var ctrl = GetElement(model, o);
                ctrl.Location = Point.Add(model.Location, (Size)activePanel.AutoScrollPosition);
                model.Selected = false;
                var activePage = Global.MainDashboard.PageList.Where(x => x.Id == dashObjChange.pageId).FirstOrDefault();
                // The control is placed and the page lists updated only when this panel shows the
                // record's page. Otherwise the control is built and returned without being placed.
                if (activePage != null && activePanel.Tag != null && activePanel.Tag.ToString() == dashObjChange.pageId)
                {
                    List(activePage).Add(model);
                    activePage.ZOrderDisplay.Add(model.Id);
                    activePage.ControlNames.Add(model.ControlName);
                    if (model.Parameter != null)
                    {
                        activePage.AddParams(model.Parameter.lNumber);
                        // Parameters are added here with Undefined priority, while CreateElement
                        // uses Normal.
                        Global.MainParameters.ActivePageParametersAdd(activePage.Id, model.Parameter.CopyLight(HwParameters.priorityType.Undefined));
                    }
                    activePanel.Controls.Add(ctrl);
                    ctrl.BringToFront();
                    activePanel.Update();
                    activePanel.ScrollControlIntoView(ctrl);
                }
                return ctrl;
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
                return null;
            }
        }

        /// <summary>The control for a stored model.</summary>
        protected TControl GetElement(TModel model, Helper o)
        {
            try
            {
                var ctrl = Setup(o, model.Location);
                // Overrides the Guid from Setup so the control maps back to the stored model.
                ctrl.Tag = model.Id;
                model.Update(ctrl, false);
                ToControl(model, ctrl, o);
                if (ctrl is IEnabled e)
                    e.IsEnabled = model.Enabled();
                model.SetTooltip(ctrl, o.CurrentForm);
                return ctrl;
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
                return null;
            }
        }

        /// <summary>Removes the control and its model from the page, then the other references.</summary>
        internal static void Delete(TControl obj, Helper o)
        {
            var activePanel = obj.FindPanelOfControl();
            // Without a panel or a matching page, nothing is removed.
            if (activePanel == null)
                return;
            var activePage = Global.MainDashboard.PageList.Where(n => n.Id == activePanel.Tag.ToString()).FirstOrDefault();
            if (activePage == null)
                return;
            var list = List(activePage);
            var model = list.Where(i => i.Id == obj.Tag.ToString()).FirstOrDefault();
            // The control leaves the panel even when no model carries its Tag id.
            activePanel.Controls.Remove(obj);
            if (model == null)
                return;
            list.Remove(model);
            o.RemoveAllReferences(model, activePanel, activePage);
        }

        private ContextMenuStrip createContextMenuStrip(Helper o)
        {
            // Menu order is title, front/back, delete/cut/copy/paste, align, conditions, any
            // subclass items, then properties, separated by separators.
            var contextMenuStrip = new ContextMenuStrip();
            var dbMenuStrip = new DBMenuStrip(o);
            var titleItem = new ToolStripMenuItem { Text = Title };
            titleItem.Font = new Font(titleItem.Font.FontFamily, titleItem.Font.Size, FontStyle.Bold);
            contextMenuStrip.Items.Add(titleItem);
            contextMenuStrip.Items.Add(new ToolStripSeparator());
            dbMenuStrip.MenuFrontBack(titleItem, ref contextMenuStrip);
            contextMenuStrip.Items.Add(new ToolStripSeparator());
            dbMenuStrip.MenuDeleteCutCopyPaste(titleItem, ref contextMenuStrip);
            dbMenuStrip.MenuAlign(titleItem, ref contextMenuStrip);
            contextMenuStrip.Items.Add(new ToolStripSeparator());
            dbMenuStrip.MenuConditions(titleItem, ref contextMenuStrip);
            ExtraMenus(dbMenuStrip, titleItem, ref contextMenuStrip);
            contextMenuStrip.Items.Add(new ToolStripSeparator());
            dbMenuStrip.MenuProperties(titleItem, ref contextMenuStrip);
            contextMenuStrip.Opening += dbMenuStrip.OnSubMenuOpening;
            return contextMenuStrip;
        }
    }
}
