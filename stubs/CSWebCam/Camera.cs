// Stand-in for the camera library that the examples call: a session is one ffmpeg process that
// reads the stand-in devices of StandInDevices, writes the capture file and pipes the preview.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using CSMediaProperties;
using CSPicPreview;

namespace CSWebCam
{
    public class Camera
    {
        public delegate void OperationOutputEventHandler(object sender, string output, OutputProperties props);
        public delegate void OperationDoneEventHandler(object sender);
        public delegate void OperationStartEventHandler(object sender);
        public delegate void OperationErrorEventHandler(object sender, string output);
        public delegate void OperationClosedEventHandler(object sender);

        public event OperationOutputEventHandler OperationOutput;
        public event OperationDoneEventHandler OperationDone;
        public event OperationStartEventHandler OperationStart;
        public event OperationErrorEventHandler OperationError;
        public event OperationClosedEventHandler OperationClosed;

        public string VideoResolutionX { get; set; }
        public string VideoResolutionY { get; set; }
        public string VideoFPS { get; set; }
        public string BufferSize { get; set; }
        public string DispWinPixFmt { get; set; }
        public bool IsRun => _isRun;
        public List<DShowVideoDevice> CameraDevices { get; private set; } = new List<DShowVideoDevice>();
        public List<DShowAudioDevice> AudioDevices { get; private set; } = new List<DShowAudioDevice>();

        private volatile bool _isRun;
        private string _libsPath = "";
        private SynchronizationContext _context;
        private PicView _picView;
        private ID3Tags _tags = new ID3Tags();
        private readonly List<Process> _processes = new List<Process>();

        public async Task Init(string userName, string regKey, string libsPath)
        {
            _libsPath = libsPath;
            await Task.Run(() => Start("ffmpeg", "-hide_banner -version").WaitForExit());
            CameraDevices = StandInDevices.Video.Keys.Select(name => new DShowVideoDevice(name)).ToList();
            AudioDevices = StandInDevices.Audio.Keys.Select(name => new DShowAudioDevice(name)).ToList();
        }

        public void SetPicView(PicView picView) => _picView = picView;

        public void SetID3Tags(ID3Tags tags) => _tags = tags;

        public void OpenDevice(string video, string audio, string outputFile)
        {
            _context = SynchronizationContext.Current;
            var view = _picView;
            var (width, height) = view.Size();
            var args = new StringBuilder("-hide_banner -loglevel error -stats");
            var videoSource = $"{StandInDevices.Source(StandInDevices.Video, video)}=size={VideoResolutionX}x{VideoResolutionY}:rate={VideoFPS}";
            args.Append($" -re -rtbufsize {BufferSize} -f lavfi -i {Quote(videoSource)}");
            args.Append($" -re -f lavfi -i {Quote(StandInDevices.Source(StandInDevices.Audio, audio))}");
            if (outputFile != "")
            {
                args.Append(" -map 0:v -map 1:a");
                foreach (var (key, value) in new[] { ("title", _tags.Title), ("comment", _tags.Comment), ("album", _tags.Album), ("artist", _tags.Artist), ("date", _tags.Date) })
                    if (value != null)
                        args.Append($" -metadata {key}={Quote(value)}");
                args.Append($" -y {Quote(outputFile)}");
            }
            args.Append($" -map 0:v -vf format={DispWinPixFmt},scale={width}:{height} -pix_fmt bgra -f rawvideo pipe:1");

            var process = Start("ffmpeg", args.ToString());
            _processes.Add(process);
            _isRun = true;
            Raise(() => OperationStart?.Invoke(this));
            var frames = new Thread(() => ReadFrames(process.StandardOutput.BaseStream, view, width, height)) { IsBackground = true };
            frames.Start();
            new Thread(() => ReadOutput(process, frames)) { IsBackground = true }.Start();
        }

        public void Close()
        {
            if (!_isRun)
                return;
            var process = _processes[_processes.Count - 1];
            process.StandardInput.Write('q');
            process.StandardInput.Flush();
        }

        public void KillAllProcesses()
        {
            foreach (var process in _processes.Where(p => !p.HasExited))
                process.Kill();
        }

        public Task<string> GetDeviceOptionsVideo(string name) => Describe(StandInDevices.Source(StandInDevices.Video, name));

        public Task<string> GetDeviceOptionsAudio(string name) => Describe(StandInDevices.Source(StandInDevices.Audio, name));

        private Task<string> Describe(string source) => Task.Run(() =>
        {
            var process = Start("ffprobe", "-hide_banner -f lavfi -i " + Quote(source));
            var description = process.StandardError.ReadToEnd();
            process.WaitForExit();
            return description.Trim();
        });

        private static void ReadFrames(Stream stdout, PicView view, int width, int height)
        {
            var frame = new byte[width * height * 4];
            while (true)
            {
                for (int read = 0, count; read < frame.Length; read += count)
                    if ((count = stdout.Read(frame, read, frame.Length - read)) == 0)
                        return;
                view.Show(frame, width, height);
            }
        }

        private void ReadOutput(Process process, Thread frames)
        {
            var error = "";
            var line = new StringBuilder();
            int c;
            while ((c = process.StandardError.Read()) != -1)
            {
                if (c != '\r' && c != '\n')
                {
                    line.Append((char)c);
                    continue;
                }
                var text = line.ToString().Trim();
                line.Clear();
                if (text.StartsWith("frame="))
                    Raise(() => OperationOutput?.Invoke(this, text, new OutputProperties(text)));
                else if (text != "")
                    error = text;
            }
            frames.Join();
            process.WaitForExit();
            _isRun = false;
            if (process.ExitCode != 0)
                Raise(() => OperationError?.Invoke(this, error));
            else
                Raise(() =>
                {
                    OperationDone?.Invoke(this);
                    OperationClosed?.Invoke(this);
                });
        }

        private void Raise(Action raise)
        {
            if (_context == null)
                raise();
            else
                _context.Post(_ => raise(), null);
        }

        private Process Start(string tool, string arguments)
        {
            var file = _libsPath == "" ? tool : Path.Combine(_libsPath, tool);
            var process = new Process
            {
                StartInfo = new ProcessStartInfo(file, arguments)
                {
                    UseShellExecute = false,
                    CreateNoWindow = true,
                    RedirectStandardInput = true,
                    RedirectStandardOutput = true,
                    RedirectStandardError = true,
                },
            };
            try
            {
                process.Start();
            }
            catch (Win32Exception e)
            {
                throw new InvalidOperationException($"{file} can't be run: {e.Message}");
            }
            return process;
        }

        private static string Quote(string value) => "\"" + value.Replace("\"", "\\\"") + "\"";
    }
}
