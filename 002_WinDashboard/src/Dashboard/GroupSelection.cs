/*
 * A window that shows a 32-bit ARGB bitmap with per-pixel transparency instead of painting
 * normally. CreateParams adds the layered extended style. SetBitmap selects the bitmap into a
 * memory device context and hands it to UpdateLayeredWindow at the form's current Left and Top.
 * The one-argument overload uses full constant opacity.
 */
using System;
using System.Windows.Forms;

namespace WinDashboard.Dashboard
{
    public class GroupSelection : System.Windows.Forms.Form
    {
        private System.ComponentModel.IContainer components;

        protected override CreateParams CreateParams
        {
            get
            {
                var cp = base.CreateParams;
                // The layered style is what lets UpdateLayeredWindow supply this window's image
                // and alpha.
                cp.ExStyle |= 0x00080000; // WS_EX_LAYERED
                return cp; 
            }
        }
        /// <summary>
        /// With 255, only the bitmap's own alpha channel controls transparency.
        /// </summary>
        public void SetBitmap(System.Drawing.Bitmap bitmap) 
        {
            SetBitmap(bitmap, 255);
        }
        public void SetBitmap(System.Drawing.Bitmap bitmap, byte opacity)
        {
            // Any other format, such as 24bpp RGB, is rejected before a GDI handle exists, so
            // nothing needs releasing on that path.
            if (bitmap.PixelFormat != System.Drawing.Imaging.PixelFormat.Format32bppArgb)
                throw new ApplicationException("The bitmap must be 32ppp with alpha-channel.");

            IntPtr screenDc = NativeMethods.GetDC(IntPtr.Zero);
            IntPtr memDc = NativeMethods.CreateCompatibleDC(screenDc);
            IntPtr hBitmap = IntPtr.Zero;
            IntPtr oldBitmap = IntPtr.Zero;
            try
            {
                hBitmap = bitmap.GetHbitmap(System.Drawing.Color.FromArgb(0));  // grab a GDI handle from this GDI+ bitmap
                oldBitmap = NativeMethods.SelectObject(memDc, hBitmap);


                Win32.SIZE size = new Win32.SIZE(bitmap.Width, bitmap.Height);
                Win32.POINT pointSource = new Win32.POINT(0, 0);
                Win32.POINT topPos = new Win32.POINT(Left, Top);
                Win32.BLENDFUNCTION blend = new Win32.BLENDFUNCTION();
                blend.BlendOp = Win32.AC_SRC_OVER;
                blend.BlendFlags = 0;
                blend.SourceConstantAlpha = opacity;
                blend.AlphaFormat = Win32.AC_SRC_ALPHA;

                // Moves the window to topPos and sizes it to the bitmap, copying from the memory
                // DC's origin.
                NativeMethods.UpdateLayeredWindow(Handle, screenDc, ref topPos, ref size, memDc, ref pointSource, 0, ref blend, Win32.ULW_ALPHA);
            }
            finally
            {
                // The old bitmap is selected back before hBitmap is deleted, and memDc goes last;
                // if GetHbitmap threw, hBitmap is still zero and only the device contexts are
                // released.
                NativeMethods.ReleaseDC(IntPtr.Zero, screenDc);
                if (hBitmap != IntPtr.Zero)
                {
                    NativeMethods.SelectObject(memDc, oldBitmap);
                    NativeMethods.DeleteObject(hBitmap);
                }
                NativeMethods.DeleteDC(memDc);
            }
        }       

        private void GroupSelection_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
        {

        }

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }      
        #region Windows Form Designer generated code

        /// <summary>
        /// This method is required for Windows Forms designer support.
        /// Do not change the method contents inside the source code editor. The Forms designer might
        /// not be able to load this method if it was changed manually.
        /// </summary>
        private void InitializeComponent()
        {
            this.SuspendLayout();
            // 
            // GroupSelection
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(284, 261);
            this.Name = "GroupSelection";
            this.Text = "GroupSelection";
            this.MouseUp += new System.Windows.Forms.MouseEventHandler(this.GroupSelection_MouseUp);
            this.ResumeLayout(false);

        }
        #endregion
    }
}
