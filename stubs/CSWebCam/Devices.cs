// Stand-in for the camera library that the examples call: no device exists here, so each camera
// and microphone is an ffmpeg lavfi source, read at its native rate like a live device.
using System.Collections.Generic;

namespace CSWebCam
{
    public class DShowVideoDevice
    {
        public string Name { get; }

        internal DShowVideoDevice(string name) => Name = name;
    }

    public class DShowAudioDevice
    {
        public string Name { get; }

        internal DShowAudioDevice(string name) => Name = name;
    }

    internal static class StandInDevices
    {
        internal static readonly Dictionary<string, string> Video = new Dictionary<string, string>
        {
            ["Stand-in Camera 1 (testsrc2)"] = "testsrc2",
            ["Stand-in Camera 2 (smptebars)"] = "smptebars",
        };

        internal static readonly Dictionary<string, string> Audio = new Dictionary<string, string>
        {
            ["Stand-in Microphone 1 (440 Hz)"] = "sine=frequency=440",
            ["Stand-in Microphone 2 (1000 Hz)"] = "sine=frequency=1000",
        };

        // An unknown name goes to ffmpeg as it is, so ffmpeg's own error reports it.
        internal static string Source(Dictionary<string, string> devices, string name) =>
            devices.TryGetValue(name, out var source) ? source : name;
    }
}
