// Stand-in for the camera library that the examples call: the framework-neutral picture view that
// Camera.SetPicView takes from either preview control.
using System;

namespace CSPicPreview
{
    public sealed class PicView
    {
        internal readonly Func<(int Width, int Height)> Size;

        // Takes a BGRA frame, its width and height, on the library's reader thread.
        internal readonly Action<byte[], int, int> Show;

        internal PicView(Func<(int, int)> size, Action<byte[], int, int> show)
        {
            Size = size;
            Show = show;
        }
    }
}
