// Stand-in for the USB camera's ActiveX control (a device): recording, still images, settings file,
// codec and audio choice. Videos are uncompressed AVI (BI_RGB 24 bit); stills are 8 bits per channel.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Text;

namespace AxACTIVEUSBLib
{
    public unsafe partial class AxActiveUSB
    {
        /// <summary>
        /// Writes the processed frame to disk or to memory while a capture runs. Begin opens an
        /// AviWriter for .avi paths or otherwise picks a still format from the extension, and
        /// StartSequenceCapture points the capture at the in-memory list instead. Record then
        /// appends each frame that clears the time-lapse interval to the AVI, to a numbered still
        /// file or to that list, and stops after Max frames when Max is positive. End closes the
        /// writer and raises CaptureCompleted; only one capture can run at a time. AviWriter writes
        /// its headers with zero sizes and frame counts, then patches them in Dispose after
        /// appending the idx1 index.
        /// </summary>
        static readonly string[] Codecs = { "Full Frames (Uncompressed)" };
        static readonly string[] AudioDevices = { "None" };

        // A running recording: to an AVI, to numbered stills, or to the memory sequence.
        sealed class Recording
        {
            public string Path;
            public ImageFormat Still;
            public AviWriter Avi;
            public List<byte[]> Memory;
            public int Max, Count;
            public double Interval, Last = double.MinValue;
        }

        Recording capture;
        List<byte[]> sequence;
        int sequenceSize;
        string videoPath;

        public void StartCapture(string filepath, float timelapse = 0f, float playrate = 0f) => Begin(filepath, 0, timelapse, playrate);
        public void StopCapture() => End();
        public void CreateVideo(string filepath, int size = 0) => videoPath = filepath ?? throw new ArgumentNullException(nameof(filepath));

        public void StartVideoCapture(int frames = 0, float timelapse = 0f, float playrate = 0f) =>
            Begin(videoPath ?? throw new InvalidOperationException("CreateVideo first"), frames, timelapse, playrate);

        public void StopVideoCapture() => End();

        public void CreateSequence(int frames)
        {
            sequence = new List<byte[]>(frames > 0 ? frames : throw new ArgumentOutOfRangeException(nameof(frames)));
            sequenceSize = frames;
        }

        public void StartSequenceCapture(int frames, float timelapse = 0f)
        {
            if (sequence == null) throw new InvalidOperationException("CreateSequence first");
            if (capture != null) throw new InvalidOperationException("A capture is already running");
            sequence.Clear();
            capture = new Recording { Memory = sequence, Max = frames > 0 ? Math.Min(frames, sequenceSize) : sequenceSize, Interval = timelapse };
        }

        public void StopSequenceCapture() => End();

        void Begin(string path, int frames, float timelapse, float playrate)
        {
            if (capture != null) throw new InvalidOperationException("A capture is already running");
            var c = new Recording { Path = path, Max = frames, Interval = timelapse };
            if (Path.GetExtension(path).Equals(".avi", StringComparison.OrdinalIgnoreCase))
            {
                var g = Geometry();
                c.Avi = new AviWriter(path, g.Width, g.Height, playrate > 0 ? playrate : 25f);
            }
            else c.Still = ImageType(path);
            capture = c;
        }

        void End()
        {
            var c = capture;
            if (c == null) return;
            capture = null;
            c.Avi?.Dispose();
            CaptureCompleted?.Invoke(this, new _IActiveUSBEvents_CaptureCompletedEvent());
        }

        // Called once per frame while a capture runs; honours the time-lapse interval in seconds.
        void Record()
        {
            var c = capture;
            double now = Clock.Elapsed.TotalSeconds;
            if (now - c.Last < c.Interval) return;
            if (c.Memory != null)
            {
                var a = new byte[procW * procH * procBpp];
                System.Runtime.InteropServices.Marshal.Copy(proc, a, 0, a.Length);
                c.Memory.Add(a);
            }
            else
                using (var bmp = FrameBitmap())
                {
                    if (c.Avi != null && !c.Avi.Add(bmp))
                    {
                        FrameDropped?.Invoke(this, EventArgs.Empty);
                        return;
                    }
                    if (c.Avi == null) SaveStill(bmp, Numbered(c.Path, c.Count), c.Still);
                }
            c.Last = now;
            FrameRecorded?.Invoke(this, new _IActiveUSBEvents_FrameRecordedEvent(c.Count++));
            if (c.Max > 0 && c.Count >= c.Max && capture == c) End();
        }

        static string Numbered(string path, int n)
        {
            string ext = Path.GetExtension(path);
            return path.Substring(0, path.Length - ext.Length) + n.ToString("D4") + ext;
        }

        static ImageFormat ImageType(string path)
        {
            switch (Path.GetExtension(path).ToLowerInvariant())
            {
                case ".bmp": return ImageFormat.Bmp;
                case ".png": return ImageFormat.Png;
                case ".jpg": case ".jpeg": return ImageFormat.Jpeg;
                case ".tif": case ".tiff": return ImageFormat.Tiff;
                default: throw new ArgumentException("Unsupported file type: " + path);
            }
        }

        // The current processed frame at 8 bits per channel.
        Bitmap FrameBitmap()
        {
            At(0, 0);
            var bmp = new Bitmap(procW, procH, PixelFormat.Format24bppRgb);
            var d = bmp.LockBits(new Rectangle(0, 0, procW, procH), ImageLockMode.WriteOnly, PixelFormat.Format24bppRgb);
            for (int y = 0; y < procH; y++)
            {
                byte* s = (byte*)proc + (long)y * procW * procBpp, o = (byte*)d.Scan0 + (long)y * d.Stride;
                for (int x = 0; x < procW; x++, s += procBpp, o += 3) To8(s, o, procBpp, procBits - 8);
            }
            bmp.UnlockBits(d);
            return bmp;
        }

        public void SaveImage(string filepath, int compression = 0)
        {
            using (var bmp = FrameBitmap()) SaveStill(bmp, filepath, ImageType(filepath));
        }

        // Through a managed file stream, as the AVI files are, so the path is opened like the program's other files.
        static void SaveStill(Bitmap bmp, string path, ImageFormat format)
        {
            using (var f = File.Create(path)) bmp.Save(f, format);
        }

        public void SaveSettings(string profile) =>
            File.WriteAllLines(profile, feat.OrderBy(kv => kv.Key, StringComparer.OrdinalIgnoreCase).Select(kv => kv.Key + "=" + kv.Value));

        public object GetCodecList() => (string[])Codecs.Clone();

        public void SetCodec(string name)
        {
            if (!Codecs.Contains(name)) throw new ArgumentException("Unknown codec: " + name);
        }

        public void ShowCodecDlg() => throw new NotSupportedException("The uncompressed codec has no settings");
        public object GetAudioList() => (string[])AudioDevices.Clone();
        public void SetAudioSource(short value) => audioSource = (ushort)value < AudioDevices.Length ? value : throw new ArgumentOutOfRangeException(nameof(value));
        public short GetAudioSource() => audioSource;
        public void SetAudioLevel(float level) => audioLevel = level;
        public float GetAudioLevel() => audioLevel;
        public void ShowAudioDlg() => throw new NotSupportedException("No audio device");

        // RIFF AVI with one uncompressed 24-bit video stream, frames bottom-up, and an idx1 index.
        sealed class AviWriter : IDisposable
        {
            readonly BinaryWriter w;
            readonly int width, height, frameBytes;
            readonly List<int> offsets = new List<int>();
            readonly long framesPos, lengthPos, moviSizePos;

            public AviWriter(string path, int width, int height, float fps)
            {
                this.width = width;
                this.height = height;
                frameBytes = ((width * 3 + 3) & ~3) * height;
                w = new BinaryWriter(File.Create(path));
                Fcc("RIFF"); w.Write(0); Fcc("AVI ");
                Fcc("LIST"); w.Write(192); Fcc("hdrl");
                Fcc("avih"); w.Write(56);
                w.Write((int)(1e6 / fps)); w.Write((int)(frameBytes * fps)); w.Write(0); w.Write(0x10); // AVIF_HASINDEX
                framesPos = w.BaseStream.Position;
                w.Write(0); w.Write(0); w.Write(1); w.Write(frameBytes); w.Write(width); w.Write(height); w.Write(new byte[16]);
                Fcc("LIST"); w.Write(116); Fcc("strl");
                Fcc("strh"); w.Write(56); Fcc("vids"); Fcc("DIB "); w.Write(0); w.Write(0); w.Write(0);
                w.Write(1000); w.Write((int)Math.Round(fps * 1000)); w.Write(0);   // scale, rate, start
                lengthPos = w.BaseStream.Position;
                w.Write(0); w.Write(frameBytes); w.Write(-1); w.Write(0);
                w.Write((short)0); w.Write((short)0); w.Write((short)width); w.Write((short)height);
                Fcc("strf"); w.Write(40);
                w.Write(40); w.Write(width); w.Write(height); w.Write((short)1); w.Write((short)24);
                w.Write(0); w.Write(frameBytes); w.Write(0); w.Write(0); w.Write(0); w.Write(0);
                Fcc("LIST");
                moviSizePos = w.BaseStream.Position;
                w.Write(0); Fcc("movi");
            }

            void Fcc(string s) => w.Write(Encoding.ASCII.GetBytes(s));

            // False when the frame has another size, or would take the file past the RIFF limit.
            public bool Add(Bitmap bmp)
            {
                if (bmp.Width != width || bmp.Height != height) return false;
                long pos = w.BaseStream.Position;
                if (pos + frameBytes + 8 + 16L * (offsets.Count + 1) > int.MaxValue) return false;
                offsets.Add((int)(pos - moviSizePos - 4));
                Fcc("00db"); w.Write(frameBytes);
                var d = bmp.LockBits(new Rectangle(0, 0, width, height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb);
                var row = new byte[frameBytes / height];
                for (int y = height - 1; y >= 0; y--)
                {
                    System.Runtime.InteropServices.Marshal.Copy(d.Scan0 + y * d.Stride, row, 0, Math.Min(row.Length, d.Stride));
                    w.Write(row);
                }
                bmp.UnlockBits(d);
                return true;
            }

            public void Dispose()
            {
                long moviEnd = w.BaseStream.Position;
                Fcc("idx1"); w.Write(16 * offsets.Count);
                foreach (int o in offsets) { Fcc("00db"); w.Write(0x10); w.Write(o); w.Write(frameBytes); } // AVIIF_KEYFRAME
                long end = w.BaseStream.Position;
                Patch(4, end - 8);
                Patch(moviSizePos, moviEnd - moviSizePos - 4);
                Patch(framesPos, offsets.Count);
                Patch(lengthPos, offsets.Count);
                w.Dispose();
            }

            void Patch(long at, long value)
            {
                w.BaseStream.Position = at;
                w.Write((int)value);
            }
        }
    }
}
