/*
 * A borderless, topmost layered window, kept out of the taskbar, that can be dragged by any point
 * of its surface. WndProc reports every hit test as the caption, so mouse input arrives as
 * non-client messages. Releasing the left button makes each control in Global.SelectedControls
 * visible again and closes the form, and a right click asks whether to quit. Position and size
 * come from four fields that each default to 100.
 */
using System;
using System.Windows.Forms;

namespace WinDashboard.Dashboard
{
    public class MyPerPixelAlphaForm : GroupSelection
    {
        public MyPerPixelAlphaForm() 
            : base()
        {
            Text = "PerPixelAlpha Layered Form";
            TopMost = true;
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            MinimizeBox = false;
            MaximizeBox = false;            
            ControlBox = false;          

            // Field initializers run before the constructor, so these read the defaults of 100;
            // later changes to FormLeft, FormWidth or FormHeight only store the field and do not
            // move or resize the window.
            Left = formLeft;
            Top = formTop;
            Width= formWidth;
            Height = formHeight;
            ShowInTaskbar = false;
        }
        protected override void WndProc(ref Message m)
        {
            if ( m.Msg == Win32.WM_NCHITTEST )
            {
                // Answering HT_CAPTION for every point and returning without base handling lets
                // the system drag the window from anywhere.
                m.Result = new IntPtr(Win32.HT_CAPTION);                
                this.Invalidate();
                return;
            }

            if (m.Msg == 0x00A2) // WM_NCLBUTTONUP
            {
                m.Result = new IntPtr(Win32.HT_CAPTION);
                foreach (Control IControl in Global.SelectedControls)
                {                  
                    IControl.Visible = true;
                }
                // This branch does not return, so the message still reaches the base handler after
                // Close.
                this.Close();
            }

            if (m.Msg == 0x00A1) // WM_NCLBUTTONDOWN
            {
                m.Result = new IntPtr(Win32.HT_CAPTION);                
            }
            if (m.Msg == 0x000D) // WM_GETTEXT
            {
                m.Result = new IntPtr(Win32.HT_CAPTION);               
            }

            if (m.Msg == 0x00A4) // WM_NCRBUTTONDOWN
            {
                m.Result = new IntPtr(Win32.HT_CAPTION);

                // Yes ends the whole application, not just this form.
                if ( MessageBox.Show( "Press Yes to quit.", "Quit?", 
                                MessageBoxButtons.YesNo, 
                                MessageBoxIcon.Question ) == DialogResult.Yes ) 
                {
                    Application.Exit();
                } 
            }
            base.WndProc (ref m);
        }
        int formWidth = 100;
        public int FormWidth
        {
            get
            {
                return formWidth;
            }
            set
            {
                formWidth = value;
            }
        }

        int formHeight = 100;
        public int FormHeight
        {
            get
            {
                return formHeight;
            }
            set
            {
                formHeight = value;
            }
        }

        int formLeft = 100;
        public int FormLeft
        {
            get
            {
                return formLeft;
            }
            set
            {
                formLeft = value;
            }
        }

        /// <summary>
        /// FormTop has no setter, so the form always starts at a top of 100.
        /// </summary>
        int formTop = 100;
        public int FormTop
        {
            get
            {
                return formTop;
            }
        }
    }
}
