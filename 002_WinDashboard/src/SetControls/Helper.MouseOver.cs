/*
 * Handles mouse actions on dashboard controls while a page is edited or run. Each mouseOver
 * handler copies a control's size and position into locals, passes them by ref to
 * GetControlDimension with the mouse event and the isMove flag, and then writes back some or all
 * of the results. Outside edit mode, a left-button drag on a Gauge10 sets a parameter value, and
 * radio buttons and buttons push values or call functions on the host. These look up the matching
 * dashboard object on the page by the control's Tag. MoveSelectedControls shifts the whole shared
 * selection from the _mouseEnter point, and with Ctrl held it also records clones for undo.
 * Recreate rebuilds a control from an undo record, and DeleteAll records one grouped undo entry
 * before it removes the selection.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Drawing;
using System.Windows.Forms;
using System.Resources;
using C1.Win.C1Gauge;
using C1.Win.Ribbon;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using HelperControls = WinDashboard.HelperControls;
using WinDashboard.UserControls;
using WinDashboard.Dashboard;
using Enums = WinDashboard.Dashboard.Enums;
using Rectangle = WinDashboard.Dashboard.Rectangle;
using Label = WinDashboard.Dashboard.Label;
using Button = WinDashboard.Dashboard.Button;
using Image = WinDashboard.Dashboard.Image;


namespace WinDashboard.SetControls
{
    internal partial class Helper
    {
          /// <summary>
          /// Only the location is written back, and only when isMove is true, so any width or
          /// height that GetControlDimension computes is thrown away and a bulb image is never
          /// resized here.
          /// </summary>
          private void mouseOverBulbImage(Object sender, MouseEventArgs e, Boolean isMove)
        {
                
                
                WinDashboard.UserControls.BulbImage target = (WinDashboard.UserControls.BulbImage)sender;
                Int32 Width = target.Width, Height = target.Height;
                Point Pos = target.Location;
            
                // Width, Height and Pos are in-out values: GetControlDimension reads the current
                // values and may replace them from the mouse position and isMove.
                GetControlDimension(ref Width, ref Height, ref Pos, e, isMove);

                if (isMove)
                {
                    target.Location = Pos;
                }
             
            
        }   
        /// <summary>
        /// A TransparentHost keeps its position in HostLocation rather than Location, so both the
        /// read and the write-back use that property. The sender must be a TransparentHost, because
        /// the as-cast gives null for any other type and the next line reads its Width.
        /// </summary>
        private void mouseOverHostGauge(Object sender, MouseEventArgs e, Boolean isMove)
        {
 
            TransparentHost target = sender as TransparentHost;
                Int32 Width = target.Width, Height = target.Height;
                Point Pos = target.HostLocation;

                GetControlDimension(ref Width, ref Height, ref Pos, e, isMove);

                if (isMove)
                {
                    target.HostLocation = Pos;
                }


        
        }
        private void mouseOverGauge(Object sender, MouseEventArgs e, Boolean isMove)
        {
            // Outside edit mode, only a left-button event on a Gauge10 does anything. Other
            // Transparent controls and other mouse buttons are ignored.
            if (!Global.IsEditMode)
            {
                Transparent target = sender as Transparent;
                if (target is WinDashboard.UserControls.Gauge10 && e.Button == MouseButtons.Left)
                {
                    WinDashboard.UserControls.Gauge10 gauge = (WinDashboard.UserControls.Gauge10)target;
                    var obj = gauge.DashObject;
                    // Dragging sets a value only when the gauge has a dash object with a parameter
                    // whose wListNumber is not 1.
                    if (obj != null && obj.Parameter != null && obj.Parameter.wListNumber != 1)
                    {
                        // The gauge's first child control must be a C1Gauge whose first gauge is a
                        // C1LinearGauge, or the casts throw. Its pointer turns the mouse
                        // coordinates into a value on the scale.
                        var pointer = ((C1LinearGauge)((C1Gauge)gauge.Controls[0]).Gauges[0]).Pointer;
                        var decimals = 0;
                        // The number of decimals comes from fNk as the integer part of its base-10
                        // logarithm. For example, fNk 100 gives 2 decimals, fNk 1 gives 0, and fNk
                        // 50 gives Log10 1.69, which becomes 1.
                        if (obj.Parameter.fNk == 1)
                        {
                            decimals = 0;
                        }
                        else
                        {
                            decimals = (int)Math.Log10(obj.Parameter.fNk);
                        }
                        // The pointer value is rounded first and then clamped below. For example,
                        // 57.438 with fNk 100 becomes 57.44.
                        gauge.Value = Math.Round(pointer.GetValueAt(e.X, e.Y, true), decimals);

                        // The limits are rebuilt from the parameter's original min and max through
                        // RestoreValueFromOrigin, keyed by lNumber, not taken from the gauge
                        // scale. With a range of 0 to 100, a rounded value of 105.3 becomes 100
                        // and -2 becomes 0.
                        var min = Global.MainParameters.RestoreValueFromOrigin(obj.Parameter.fOriginalParMin, obj.Parameter.lNumber);
                        var max = Global.MainParameters.RestoreValueFromOrigin(obj.Parameter.fOriginalParMax, obj.Parameter.lNumber);
                        if (min > gauge.Value)
                        {
                            gauge.Value = min;
                        }
                        if (max < gauge.Value)
                        {
                            gauge.Value = max;
                        }
                        // The clamped gauge value is copied into the parameter before
                        // UpdateToHost, so the host gets the same value the gauge shows.
                        obj.Parameter.fValue = gauge.Value;
                        Global.MainParameters.UpdateToHost(obj.Parameter);
                    }
                }
            }
            else
            {
                // In edit mode, any Transparent gauge acts like the bulb image: its size is left
                // alone and its Location changes only while moving.
                Transparent target = sender as Transparent;
                Int32 Width = target.Width, Height = target.Height;
                Point Pos = target.Location;
                GetControlDimension(ref Width, ref Height, ref Pos, e, isMove);
                if (isMove)
                {
                    target.Location = Pos;
                }
            }
        
        }
        private void mouseOverNumericUpDown(Object sender, MouseEventArgs e, Boolean isMove)
        {
           

            // Width, height and location are all written back on every call, whatever the value of
            // isMove. So GetControlDimension alone decides whether the call moves the control,
            // resizes it or leaves it as it is.
            NumericEdit target = (NumericEdit)sender;
            Int32 Width = target.Width, Height = target.Height;
            Point Pos = target.Location;
            Point mouse = ((Control)sender).PointToScreen(e.Location);
                GetControlDimension(ref Width, ref Height, ref Pos, e, isMove);
                target.Width = Width;
                target.Height = Height;
                target.Location = Pos;
            
           

        }
        /// <summary>
        /// Same pattern as the numeric edit: all three values from GetControlDimension are applied
        /// on every call.
        /// </summary>
        private void mouseOverFlowLayoutPanel(Object sender, MouseEventArgs e, Boolean isMove)
        {
         
            WinDashboard.UserControls.FlowLayoutPanel target = (WinDashboard.UserControls.FlowLayoutPanel)sender;
            Int32 Width = target.Width, Height = target.Height;
            Point Pos = target.Location;
            GetControlDimension(ref Width, ref Height, ref Pos, e, isMove);
            target.Width = Width;
            target.Height = Height;
            target.Location = Pos;

        }  
        private void mouseOverRadionButton(Object sender, MouseEventArgs e, Boolean isMove)
        {
      

        }  
        /// <summary>
        /// Same pattern as the numeric edit: size and location from GetControlDimension are applied
        /// unconditionally.
        /// </summary>
        private void mouseOverButton(Object sender, MouseEventArgs e, Boolean isMove)
        {


            WinDashboard.UserControls.Button target = (WinDashboard.UserControls.Button)sender;
            Int32 Width = target.Width, Height = target.Height;
            Point Pos = target.Location;

            GetControlDimension(ref Width, ref Height, ref Pos, e, isMove);

            target.Width = Width;
            target.Height = Height;
            target.Location = Pos;

        }
         
        /// <summary>
        /// Charts also take width, height and location from GetControlDimension on every call.
        /// </summary>
        private void mouseOverChart(Object sender, MouseEventArgs e, Boolean isMove)
        {
            WinDashboard.UserControls.Chart target = (WinDashboard.UserControls.Chart)sender;
                Int32  Width = target.Width, Height = target.Height;
                Point Pos = target.Location;
                GetControlDimension(ref Width, ref Height, ref Pos, e, isMove);
                target.Width = Width;
                target.Height = Height;
                target.Location = Pos;

        }

        /// <summary>
        /// Only Width and Location are written back, so the container's height stays as it is while
        /// the user drags. The cast of Controls[0].Controls[2] to C1SplitterPanel throws if the
        /// child layout differs.
        /// </summary>
        private void mouseOverLTLcontainer(Object sender, MouseEventArgs e, Boolean isMove)
        {
            WinDashboard.UserControls.LTLcontainer target = (WinDashboard.UserControls.LTLcontainer)sender;
            var cont = (C1.Win.C1SplitContainer.C1SplitterPanel)target.Controls[0].Controls[2];

            Int32 Width = target.Width, Height = target.Height;
            Point Pos = target.Location;

            GetControlDimension(ref Width, ref Height, ref Pos, e, isMove);

            target.Width = Width;
            target.Location = Pos;
    
        }
        /// <summary>
        /// Height is seeded from label2 rather than from the container, and the computed height is
        /// dropped. Only width and location are applied, as in the LTL container.
        /// </summary>
        private void mouseOverLNLcontainer(Object sender, MouseEventArgs e, Boolean isMove)
        {
            WinDashboard.UserControls.LNLcontainer target = (WinDashboard.UserControls.LNLcontainer)sender;
            var label = target.label2;
            var cont = (C1.Win.C1SplitContainer.C1SplitterPanel)target.Controls[0].Controls[2];

            Int32 Width = target.Width, Height = label.Height;
            Point Pos = target.Location;

            GetControlDimension(ref Width, ref Height, ref Pos, e, isMove);

            target.Width = Width;
            target.Location = Pos;

        }

        /// <summary>
        /// Acts only outside edit mode. It writes the parameter bound to the flow layout panel that
        /// holds the radio button.
        /// </summary>
        internal void RadioButtonCheckChanged(Object sender, EventArgs e)
        {
           

            if (!Global.IsEditMode)
            {
                RadioButton target = (RadioButton)sender;
                Pages CurrentPage = Functions.FindPageOfControl(target);
                if (CurrentPage != null)
                {
                   // The radio button sits two levels below the control whose Tag holds the flow
                   // panel Id. That Tag is matched against the page's FlowLayoutPanels, and the
                   // first match is used.
                   var flowPanel = CurrentPage.FlowLayoutPanels.Where(x => x.Id == target.Parent.Parent.Tag.ToString()).FirstOrDefault();

                    if (flowPanel.Parameter != null)
                    {
                        try
                        {
                            // If the host does not know the parameter number, the handler returns
                            // without a message and without changing the value.
                            if (!Global.MainParameters.NumberExist(flowPanel.Parameter.lNumber) )
                            {
                                return;
                            }
                            
                            // The value depends only on which button raised the event, not on its
                            // Checked state. radioButton1 gives fParMin and any other name gives
                            // fParMax, both cut to an integer. For example, fParMin 2.7 is sent as
                            // 2.
                            flowPanel.Parameter.fValue = target.Name =="radioButton1" ? (int)flowPanel.Parameter.fParMin : (int)flowPanel.Parameter.fParMax;
                            Global.MainParameters.UpdateToHost(flowPanel.Parameter);
                            
                        }
                        catch
                        {

                            // Any exception from the host lookup or the update shows a Stop
                            // message whose texts come from the Global.sLanguage table.
                            MessageBox.Show(Global.sLanguage[1647], Global.sLanguage[75], MessageBoxButtons.OK,
                               MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1);
                        }

                    }
                    else
                    {
                        // A flow panel with no parameter only shows an information message, and
                        // nothing is sent to the host.
                        MessageBox.Show(Properties.Resources.ParameterNotSet, Global.sLanguage[75], MessageBoxButtons.OK,
                                     MessageBoxIcon.Information, MessageBoxDefaultButton.Button1);
                    }

                }
            }

        
        }
        /// <summary>
        /// Runs the function bound to a dashboard button, only outside edit mode. Any exception is
        /// shown through ErrorMessageBox rather than leaving the click event.
        /// </summary>
        internal void ButtonClick(Object sender, EventArgs e)
        {
            try
            {
                if (!Global.IsEditMode)
                {
                    Pages CurrentPage = Functions.FindPageOfControl(sender);
                    // The UserFunctions instance is used only to get its type for the reflection
                    // lookup below.
                    UserFunctions UserFunc = new UserFunctions();
                    WinDashboard.UserControls.Button target = (WinDashboard.UserControls.Button)sender;
                    if (CurrentPage != null)
                    {

                        // The button's Tag is matched against the Id of the page's Buttons, and
                        // the first match supplies the function settings.
                        WinDashboard.Dashboard.Button DashFunc = CurrentPage.Buttons.Where(x => x.Id == target.Tag.ToString()).FirstOrDefault();
                  
                        if (DashFunc.FuncName != null)
                        {

                            if (DashFunc.IsDBFunc)
                            {

                                // GetMethod finds only a public method with exactly this name, and
                                // it throws AmbiguousMatchException if there are overloads.
                                // Because Invoke passes null as the target, the method must be
                                // static and must accept the sender and this Helper as its two
                                // arguments.
                                var method = UserFunc.GetType().GetMethod(DashFunc.FuncName);
                                if (method != null)
                                {
                                    method.Invoke(null, new object[] { sender, this });
                                }

                            }
                            else
                            {
                                // Built-in functions are recognised by comparing FuncName with the
                                // enum member names as strings, so the check is case-sensitive.
                                if (DashFunc.FuncName == Enums.FunctionName.CurveTime.ToString())
                                {
                                    // The trace and monitor lists are cast element by element to
                                    // string. A non-string element makes Cast throw, and the outer
                                    // catch reports it.
                                    Global.MainParameters.LoadFrmT(DashFunc.TraceParams.Cast<string>().ToList(), DashFunc.MonitorParams.Cast<string>().ToList());
                                }
                                else if (DashFunc.FuncName == Enums.FunctionName.ResetControlUnit.ToString())
                                {
                                    Global.MainParameters.ResetControlUnit(false, "", "");
                                }
                               else  if (Functions.CheckCurveMap(CurrentForm.sOpenConfigFile, DashFunc.FuncName, DashFunc.FuncParams))
                                {
                                    // FuncName is split at its first space. For example, "Curve
                                    // Speed Limit" gives "Curve" as the first argument and "Speed
                                    // Limit" as the second.
                                    Global.MainParameters.LoadCurveOrMap(DashFunc.FuncName.Substring(0, DashFunc.FuncName.IndexOf(" ")), DashFunc.FuncName.Substring(DashFunc.FuncName.IndexOf(" ") + 1, DashFunc.FuncName.Length - DashFunc.FuncName.IndexOf(" ") - 1));
                                }
                                else
                                {
                                    // Names that are neither built in nor accepted as a curve or
                                    // map only produce a warning.
                                    MessageBox.Show(Global.sLanguage[1848], Global.sLanguage[697], MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                }
                            }


                        }
                    }

                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }







        /// <summary>
        /// While moving, every selected control is shifted by the mouse offset from _mouseEnter.
        /// When not moving, only the cursor is set.
        /// </summary>
        private void MoveSelectedControls(Object sender, MouseEventArgs e, Boolean isMove)
        {


            Point origLocation = new Point(0, 0);
            if (isMove)
            {
                List<DashObjectChange> LDashObjectChanges = new List<DashObjectChange>();
                    // The target panel is taken from the first selected control, so the selection
                    // must not be empty when isMove is true.
                    DBPanel Selectedpanel = Functions.FindPanelOfControl(Global.SelectedControls[0]);

                foreach (Control target in Global.SelectedControls)
                {

                    // A bulb image inside an ImageBox is moved onto the panel. Its location is
                    // converted through screen coordinates so it stays in the same place on
                    // screen. The exact type check means subclasses are not moved this way.
                    if (target.GetType() == typeof(WinDashboard.UserControls.BulbImage) && target.Parent.GetType() == typeof(ImageBox))
                    {
                        target.Location = Selectedpanel.PointToClient(target.Parent.PointToScreen(target.Location));
                        target.Parent = Selectedpanel;
                    }

                    // The position before the shift is kept so that the Ctrl-copy check below can
                    // tell whether the control really moved.
                    origLocation = Functions.GetLocation(target);

                    Point Pos = target.Location;
                  


                    if (Global.RasterActive)
                    {
                        
                            // With the raster on, the offset is rounded to the nearest multiple of
                            // RasterPixel. With a raster of 10, an offset of 14 becomes 10.
                            // Decimal Math.Round rounds halves to even, so 15 becomes 20 and 25
                            // becomes 20.
                            decimal x = e.X - _mouseEnter.X;
                            decimal y = e.Y - _mouseEnter.Y;
                            int moveX = Convert.ToInt32(Global.RasterPixel * Math.Round(x / Global.RasterPixel, 0));
                            int moveY = Convert.ToInt32(Global.RasterPixel * Math.Round(y / Global.RasterPixel, 0));

                            // Offsets under half a raster cell round to zero, and the control is
                            // not touched.
                            if (moveX != 0 || moveY != 0)
                            {
                                Pos.X += moveX;
                                Pos.Y += moveY;
                                target.Location = Pos;
                            }
                        
                    }
                    else
                    {
                        // Without the raster, the control follows the mouse offset pixel for
                        // pixel.
                        Pos.X += (e.X - _mouseEnter.X);
                        Pos.Y += (e.Y - _mouseEnter.Y);
                        target.Location = Pos;
                    }

                      // The check requires Ctrl alone. Ctrl with Shift or Alt does not equal
                      // Keys.Control, so no copy is made.
                      if (Control.ModifierKeys == Keys.Control)
                    {
                        // A copy is made only after a shift of more than one pixel on either axis.
                        // For example, a 2-pixel move to the right triggers it, while 1 pixel does
                        // not.
                        if (Math.Abs(origLocation.X - Functions.GetLocation(target).X) > 1 || Math.Abs(origLocation.Y - Functions.GetLocation(target).Y) > 1)
                        {

                           CurrentForm.Cursor = new Cursor(new MemoryStream(Properties.Resources.move_m));
                            Global.isMoveCopy = true;
                            // CloneCreate may return null, and such results are left out of the
                            // undo batch.
                            DashObjectChange cloneChange=  CloneCreate(target);
                            if (cloneChange != null)
                            {
                                LDashObjectChanges.Add(cloneChange);
                            }
                        }

                    }
                }
               
                // All clones from one move form a single undo entry, so one undo removes the whole
                // batch. Nothing is recorded when no clone was made.
                if (LDashObjectChanges.Count != 0)
                {
                    Global.ActivePage.UnDoObject.InsertObjectforUndoRedo(LDashObjectChanges);
                }
            }
            else
            { 
                // When not moving, the cursor is set to the hand cursor.
                CurrentForm.Cursor = Cursors.Hand;
            }
        }




        internal void CutCopyButtonEnabled(Boolean enabled)
        {
            // Both ribbon buttons are switched on or off together by the one flag.
            CurrentForm.ribbonButton40.Enabled = enabled;
            CurrentForm.ribbonButton41.Enabled = enabled;
        }

        internal void PasteButtonEnabled(Boolean enabled)
        {
            // All four paste-related ribbon items share the one flag.
            CurrentForm.ribbonButton39.Enabled = enabled;
            CurrentForm.ribbonSplitButton6.Enabled = enabled;
            CurrentForm.ribbonButton62.Enabled = enabled;
            CurrentForm.ribbonButton63.Enabled = enabled;
           
        }
        internal void OnCursorChanged(Object sender, EventArgs e)

        {
            try
            {



                // In edit mode, it records in _isStripped whether the current cursor is the
                // west-east size cursor. Outside edit mode, the flag keeps its old value.
                if (Global.IsEditMode)
                {


                    DBPanel Panel = Functions.FindPanelOfControl(sender);
                    this._isStripped = Cursor.Current == Cursors.SizeWE;
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }



        }



        /// <summary>
        /// Moves each colour channel 80 % of the way to 255 and keeps alpha, cutting any fraction.
        /// For example, R 100 gives 155 * 0.8 + 100 = 224, and R 0 gives 204.
        /// </summary>
        private Color Lighten(Color inColor)
        {
            float change = 0.8f;

            float Rchange = (float)(255 - inColor.R) * change + (float)inColor.R;
            float Gchange = (float)(255 - inColor.G) * change + (float)inColor.G;
            float Bchange = (float)(255 - inColor.B) * change + (float)inColor.B;

            Color lightColor = Color.FromArgb((int)inColor.A,
                                           (int)Rchange,
                                           (int)Gchange,
                                           (int)Bchange);

            // Lightening white would leave it at 255, so white, the window colour and transparent
            // are swapped for WhiteSmoke. Color equality also compares known-colour identity, so a
            // white made with FromArgb does not match here and stays white.
            if (inColor == Color.White || inColor == SystemColors.Window || inColor == Color.Transparent)
            {
                lightColor = Color.WhiteSmoke;
            }

            return lightColor;
        }

        /// <summary>
        /// For each supported control type, it shows the current Value as text when clear-text bit
        /// parameters are switched on and the parameter has at least one clear-text value.
        /// </summary>
        private void SetTextValue(Object sender)
        {
            try
            {
                // Exact type checks are used, so subclasses are skipped. A missing dash object or
                // parameter returns from the whole method, not just from its branch.
                if (sender.GetType() == typeof(ParameterTextBox))
                {
                    var target = (ParameterTextBox)sender;
                    // The parameter text box and the LTL container are only updated when both
                    // IsEnabled and IsEnabledCond are true. NumericEdit and the LNL container have
                    // no such check.
                    if (target.IsEnabled && target.IsEnabledCond)
                    {
                        var obj = target.DashObject;
                        if (obj == null)
                        {
                            return;
                        }
                        if (obj.Parameter == null)
                        {
                            return;
                        }


                        if (Global.bBitParamsInClearText && obj.Parameter.ClearTextValues != null && obj.Parameter.ClearTextValues.Count > 0)
                        {
                            target.TextUC = target.Value.ToString();
                        }
                    }
                }
                if (sender.GetType() == typeof(WinDashboard.UserControls.LTLcontainer))
                {
                    var target = (WinDashboard.UserControls.LTLcontainer)sender;

                    if (target.IsEnabled && target.IsEnabledCond)
                    {
                        var obj = target.DashObject;
                        if (obj == null)
                        {
                            return;
                        }
                        if (obj.Parameter == null)
                        {
                            return;
                        }



                        if (Global.bBitParamsInClearText && obj.Parameter.ClearTextValues != null && obj.Parameter.ClearTextValues.Count > 0)
                        {
                            target.TextUC = target.Value.ToString();
                        }
                    }
                }




                if (sender.GetType() == typeof(NumericEdit))
                {
                    var target = (NumericEdit)sender;

                    var obj = target.DashObject;
                    if (obj == null)
                    {
                        return;
                    }
                    if (obj.Parameter == null)
                    {
                        return;
                    }

                    if (Global.bBitParamsInClearText && obj.Parameter.ClearTextValues != null && obj.Parameter.ClearTextValues.Count > 0)
                    {
                        // NumericEdit is written through Text, while the other three types use
                        // TextUC.
                        target.Text = target.Value.ToString();
                    }
                    
                }


              


                if (sender.GetType() == typeof(WinDashboard.UserControls.LNLcontainer))
                {
                    var target = (WinDashboard.UserControls.LNLcontainer)sender;

                   

                    var obj = target.DashObject;
                    if (obj == null)
                    {
                        return;
                    }
                    if (obj.Parameter == null)
                    {
                        return;
                    }



                    if (Global.bBitParamsInClearText && obj.Parameter.ClearTextValues != null && obj.Parameter.ClearTextValues.Count > 0)
                    {
                        target.TextUC = target.Value.ToString();
                    }
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);

            }

        }

        /// <summary>
        /// Clears any text selection on the supported control types. Exceptions are swallowed
        /// without a message.
        /// </summary>
        private void RemoveTextSelection(Object sender)
        {
            try
            {
                if (sender.GetType() == typeof(ParameterTextBox))
                {
                    var target = (ParameterTextBox)sender;
                    target.SelectionLength = 0;
                }
                if (sender.GetType() == typeof(NumericEdit))
                {
                    var target = (NumericEdit)sender;
                    
                    target.Select(0,0);
                }
                if (sender.GetType() == typeof(WinDashboard.UserControls.LTLcontainer))
                {
                    var target = (WinDashboard.UserControls.LTLcontainer)sender;
                    // For the LTL container, the selection is cleared on its textBox1. The LNL
                    // container calls Select(0,0) on the container itself.
                    target.textBox1.SelectionLength = 0;
                }
                if (sender.GetType() == typeof(WinDashboard.UserControls.LNLcontainer))
                {
                    var target = (WinDashboard.UserControls.LNLcontainer)sender;
                    target.Select(0,0);
                }
            }
            catch
            {

            }
        }
      
        /// <summary>
        /// Dispatches on the exact runtime type of the stored dash object. It creates a fresh
        /// instance of the matching dashboard class and lets its Recreate build the control from
        /// the undo record, passing this Helper along. Unlisted types return null, and an exception
        /// is shown and also returns null, so callers must handle null.
        /// </summary>
        internal Control Recreate(DashObjectChange Undostruct)
        {
            try
            {
                if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Textbox))
                {
                    var dashTextbox = new Textbox();
                    return dashTextbox.Recreate(this, Undostruct);
                }
                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Label))
                {
                    var dashLabel = new Label();
                    return dashLabel.Recreate(this, Undostruct);
                }
                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Line))
                {
                    var dashLine = new Line();
                    return dashLine.Recreate(this, Undostruct);
                }

                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Rectangle))
                {
                    var dashRectangle = new Rectangle();
                    return dashRectangle.Recreate(this, Undostruct);
                }

                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.BulbImage))
                {
                    var dashBulbImage = new BulbImage();
                    return dashBulbImage.Recreate(this, Undostruct);
                }


                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.OnOff))
                {
                    var dashOnOff = new OnOff();
                    return dashOnOff.Recreate(this, Undostruct);
                }

                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Checkbox))
                {
                    var dashCheckbox = new Checkbox();
                    return dashCheckbox.Recreate(this, Undostruct);
                }

                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Circle))
                {
                    var dashCircle = new Circle();
                    return dashCircle.Recreate(this, Undostruct);
                }
                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Combobox))
                {
                    var dashCombobox = new Combobox();
                    return dashCombobox.Recreate(this, Undostruct);
                }

                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Listbox))
                {
                    var dashListbox = new Listbox();
                    return dashListbox.Recreate(this, Undostruct);
                }

                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Gauge1))
                {
                    var dashGauge1 = new Gauge1();
                    return dashGauge1.Recreate(this, Undostruct);
                }
                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Gauge2))
                {
                    var dashGauge2 = new Gauge2();
                    return dashGauge2.Recreate(this, Undostruct);
                }
                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Gauge3))
                {
                    var dashGauge3 = new Gauge3();
                    return dashGauge3.Recreate(this, Undostruct);
                }
                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Gauge4))
                {
                    var dashGauge4 = new Gauge4();
                    return dashGauge4.Recreate(this, Undostruct);
                }
                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Gauge5))
                {
                    var dashGauge5 = new Gauge5();
                    return dashGauge5.Recreate(this, Undostruct);
                }
                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Gauge6))
                {
                    var dashGauge6 = new Gauge6();
                    return dashGauge6.Recreate(this, Undostruct);
                }
                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Gauge7))
                {
                    var dashGauge7 = new Gauge7();
                    return dashGauge7.Recreate(this, Undostruct);
                }
                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Gauge9))
                {
                    var dashGauge9 = new Gauge9();
                    return dashGauge9.Recreate(this, Undostruct);
                }

                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Gauge10))
                {
                    var dashGauge10 = new Gauge10();
                    return dashGauge10.Recreate(this, Undostruct);
                }

                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Image))
                {
                    var dashImage = new Image();
                    return dashImage.Recreate(this, Undostruct);
                }

                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.NumericUpDown))
                {
                    var dashNumeric = new NumericUpDown();
                    return dashNumeric.Recreate(this, Undostruct);
                }

                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.FlowLayoutPanel))
                {
                    var dashFlowLayoutPanel = new FlowLayoutPanel();
                    return dashFlowLayoutPanel.Recreate(this, Undostruct);
                }

                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Button))
                {
                    var dashButton = new Button();
                    return dashButton.Recreate(this, Undostruct);
                }
                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.LTLcontainer))
                {
                    var dashLTLcontainer = new LTLcontainer();
                    return dashLTLcontainer.Recreate(this, Undostruct);
                }
                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.LNLcontainer))
                {
                    var dashLNLcontainer = new LNLcontainer();
                    return dashLNLcontainer.Recreate(this, Undostruct);
                }
                else if (Undostruct.dashObject.GetType() == typeof(WinDashboard.Dashboard.Rhombus))
                {
                    var dashRhombus= new Rhombus();
                    return dashRhombus.Recreate(this, Undostruct);
                }
                else
                {
                    return null;
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
                return null;
            }
        }


        internal void DeleteAll()
        {
            try
            {
                List<DashObjectChange> LDashObjectChanges = new List<DashObjectChange>();

                // An empty selection is left alone, and no undo entry is created.
                if (Global.SelectedControls.Count == 0)
                {
                    return;
                }

                // The page is found from the first selected control, and every Tag is looked up on
                // that page, so the whole selection is expected to lie on one page.
                Pages CurrentPage = Functions.FindPageOfControl(Global.SelectedControls[0]);
                Global.selectionType = HelperControls.Enums.SelectionType.None;

                // The resize rectangle is only drawn for a single selection, so only then does it
                // need to be removed.
                if (Global.SelectedControls.Count == 1)
                {
                    Functions.FindPanelOfControl(Global.SelectedControls[0]).DrawResizeRectangle(HelperControls.Enums.SizableRectAction.Delete);
                }
                foreach (Control target in Global.SelectedControls)
                {
                    DashObject objRun = Functions.GetDashObjectbyId(target.Tag.ToString(), CurrentPage);

                    // Each undo record is built from the dash object while the control still
                    // exists, before DeleteControl removes it.
                    DashObjectChange deleteChange = Global.ActivePage.UnDoObject.Delete(objRun, CurrentPage.Id, target.Tag.ToString());
                    LDashObjectChanges.Add(deleteChange);
                    DeleteControl(target, false);
                }





                // All deletions form one undo entry, so a single undo restores the whole
                // selection.
                if (LDashObjectChanges.Count != 0)
                {
                    Global.ActivePage.UnDoObject.InsertObjectforUndoRedo(LDashObjectChanges);
                }
                // With the selection gone, the property grid shows the page itself.
                CurrentForm.userPropertyGrid.SetObject(CurrentPage);
                // The selection and genObject are cleared only after the loop, so the loop above
                // works through the full selection.
                Global.SelectedControls.Clear();
                Global.genObject.Clear();

            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }


        }



    }
}
