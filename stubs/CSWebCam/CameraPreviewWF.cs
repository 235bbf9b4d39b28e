// Stand-in for the camera library that the examples call: the Windows Forms preview control.
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using CSPicPreview;

namespace CSWebCam
{
    public class CameraPreviewWF : UserControl
    {
        private Bitmap _frame;

        public PicView Preview { get; }

        public CameraPreviewWF()
        {
            DoubleBuffered = true;
            Preview = new PicView(() => (ClientSize.Width, ClientSize.Height), ShowFrame);
        }

        private void ShowFrame(byte[] bgra, int width, int height)
        {
            var bitmap = new Bitmap(width, height, PixelFormat.Format32bppArgb);
            var data = bitmap.LockBits(new Rectangle(0, 0, width, height), ImageLockMode.WriteOnly, bitmap.PixelFormat);
            Marshal.Copy(bgra, 0, data.Scan0, bgra.Length);
            bitmap.UnlockBits(data);
            if (IsHandleCreated)
                BeginInvoke((Action)(() =>
                {
                    _frame?.Dispose();
                    _frame = bitmap;
                    Invalidate();
                }));
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (_frame != null)
                e.Graphics.DrawImageUnscaled(_frame, 0, 0);
        }
    }
}
