// Stand-in for the camera library that the examples call: the figures of one ffmpeg progress line.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text.RegularExpressions;

namespace CSWebCam
{
    public class OutputProperties
    {
        private static readonly Regex Field = new Regex(@"(\w+)=\s*(\S+)");

        public long Frame { get; }
        public double Fps { get; }
        public double Speed { get; }
        public TimeSpan Time { get; }

        internal OutputProperties(string line)
        {
            var values = new Dictionary<string, string>();
            foreach (Match field in Field.Matches(line))
                values[field.Groups[1].Value] = field.Groups[2].Value;
            string Value(string key) => values.TryGetValue(key, out var value) ? value : "";

            long.TryParse(Value("frame"), out var frame);
            double.TryParse(Value("fps"), NumberStyles.Float, CultureInfo.InvariantCulture, out var fps);
            double.TryParse(Value("speed").TrimEnd('x'), NumberStyles.Float, CultureInfo.InvariantCulture, out var speed);
            TimeSpan.TryParse(Value("time"), CultureInfo.InvariantCulture, out var time);
            Frame = frame;
            Fps = fps;
            Speed = speed;
            Time = time;
        }
    }
}
