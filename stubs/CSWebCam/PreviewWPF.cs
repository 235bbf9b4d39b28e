// Stand-in for the camera library that the examples call: the WPF preview control, drawn through a
// WriteableBitmap.
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using System.Windows.Media.Imaging;

namespace CSPicPreview
{
    public class PreviewWPF : UserControl
    {
        private readonly Image _image = new Image { Stretch = Stretch.Fill };
        private WriteableBitmap _bitmap;

        public PicView Preview { get; }

        public PreviewWPF()
        {
            Background = Brushes.Black;
            Content = _image;
            Preview = new PicView(() => ((int)ActualWidth, (int)ActualHeight), ShowFrame);
        }

        private void ShowFrame(byte[] bgra, int width, int height)
        {
            var frame = (byte[])bgra.Clone();
            Dispatcher.BeginInvoke((Action)(() =>
            {
                if (_bitmap == null || _bitmap.PixelWidth != width || _bitmap.PixelHeight != height)
                    _image.Source = _bitmap = new WriteableBitmap(width, height, 96, 96, PixelFormats.Bgra32, null);
                _bitmap.WritePixels(new Int32Rect(0, 0, width, height), frame, width * 4, 0);
            }));
        }
    }
}

namespace CSWebCam
{
    public class CameraPreviewWPF : CSPicPreview.PreviewWPF
    {
    }
}
