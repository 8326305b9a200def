// STAND-IN for the third-party video editing control's engine (the ActiveX control that
// AxVRDEditOCX hosts). It is not a renderer or an encoder: it treats a video as a constant-bitrate
// stream of 1,000,000 bytes a second (position p, in 100 ns units, is byte p / 10) at 29.97 fps,
// and computes its answers from the files it is given. Outputs are the bytes of the cuts; the
// cut list saved by RWWriteMetadata lives beside the video in "<video path>.cuts.xml", in the
// same project XML as FileGetProjectXML and FileLoadProjectXML. Events are raised later, on the
// UI thread, through the sink that ConnectionPointCookie hands in. The licence is never granted.
// Members that the programs do not call throw NotSupportedException.
namespace AxVRDEditOCXLib
{
    using System;
    using System.Collections.Concurrent;
    using System.Collections.Generic;
    using System.Diagnostics;
    using System.IO;
    using System.Linq;
    using System.Threading;
    using System.Windows.Forms;
    using System.Xml.Linq;
    using VRDEditOCXLib;

    public sealed partial class VRDEditEngine : _DVRDEditOCX, IDisposable
    {
        private const ulong Second = 10000000;
        private const ulong FrameLength = 333667;

        private struct Cut
        {
            public ulong Start, End;
        }

        private sealed class Profile
        {
            public string Name, Extension, FileType;
            public bool Enabled;
        }

        private static readonly Profile[] profiles =
        {
            new Profile { Name = "MPEG-2 Program Stream", Extension = "mpg", FileType = "MPG", Enabled = true },
            new Profile { Name = "H.264-MP4", Extension = "mp4", FileType = "MP4", Enabled = true },
            new Profile { Name = "MPEG-2 Transport Stream", Extension = "ts", FileType = "TS", Enabled = true },
            new Profile { Name = "H.264-MKV", Extension = "mkv", FileType = "MKV", Enabled = false },
        };

        public _DVRDEditOCXEvents Sink;

        private readonly ConcurrentQueue<Action> pending = new ConcurrentQueue<Action>();
        private readonly System.Windows.Forms.Timer pump = new System.Windows.Forms.Timer { Interval = 100 };
        private readonly Dictionary<string, string> options = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        private string path = "";
        private ulong length, position, startPos, endPos;
        private Stopwatch playing;
        private List<Cut> cuts = new List<Cut>();
        private readonly Stack<List<Cut>> undo = new Stack<List<Cut>>();
        private readonly Stack<List<Cut>> redo = new Stack<List<Cut>>();
        private readonly List<KeyValuePair<string, List<Cut>>> joiner = new List<KeyValuePair<string, List<Cut>>>();
        private bool thumbnails, captions, metering;
        private ushort volume = 100;

        public VRDEditEngine()
        {
            options["LogFileFolder"] = Path.GetTempPath();
            options["LogFilename"] = "log.log";
            pump.Tick += OnPump;
            pump.Start();
        }

        public void Dispose()
        {
            pump.Dispose();
        }

        /// <summary>Queues an event for the next tick of the UI thread's pump.</summary>
        private void Raise(Action<_DVRDEditOCXEvents> raise)
        {
            pending.Enqueue(() => { _DVRDEditOCXEvents sink = Sink; if (sink != null) raise(sink); });
        }

        private void OnPump(object sender, EventArgs e)
        {
            for (int n = pending.Count; n > 0; n--)
            {
                Action action;
                if (pending.TryDequeue(out action))
                    action();
            }
            if (metering && NavigationIsVideoPlaying())
            {
                float[] level = new float[2], peak = new float[2];
                Meter(Current / 10, level, peak);
                ulong pts = Current;
                for (uint channel = 0; channel < 2; channel++)
                    Sink?.AudioMeterData(0, channel, level[channel], peak[channel], pts);
            }
        }

        /// <summary>Levels in dB of 4096 bytes at the playhead, even bytes left, odd bytes right.</summary>
        private void Meter(ulong bytePos, float[] level, float[] peak)
        {
            byte[] data = new byte[4096];
            int read;
            using (FileStream stream = File.OpenRead(path))
            {
                stream.Seek((long)bytePos, SeekOrigin.Begin);
                read = stream.Read(data, 0, data.Length);
            }
            for (int channel = 0; channel < 2; channel++)
            {
                double sum = 0, max = 0;
                int count = 0;
                for (int i = channel; i < read; i += 2, count++)
                {
                    double sample = Math.Abs(data[i] - 128) / 128.0;
                    sum += sample * sample;
                    max = Math.Max(max, sample);
                }
                level[channel] = Decibels(count == 0 ? 0 : Math.Sqrt(sum / count));
                peak[channel] = Decibels(max);
            }
        }

        private static float Decibels(double amplitude)
        {
            return amplitude <= 0.0001 ? -80f : (float)Math.Max(-80, 20 * Math.Log10(amplitude));
        }

        private ulong Current
        {
            get { return playing == null ? position : Math.Min(length, position + (ulong)playing.Elapsed.Ticks); }
        }

        /// <summary>ulong.MaxValue stands for the current position; anything else is kept within the video.</summary>
        private ulong At(ulong dsPosition)
        {
            return dsPosition == ulong.MaxValue ? Current : Math.Min(dsPosition, length);
        }

        private static string Timecode(ulong dsTime)
        {
            ulong seconds = dsTime / Second;
            return string.Format("{0:00}:{1:00}:{2:00};{3:00}", seconds / 3600, seconds % 3600 / 60, seconds % 60, dsTime % Second / FrameLength);
        }

        private void Changing()
        {
            undo.Push(new List<Cut>(cuts));
            redo.Clear();
        }

        private static string ProjectXml(string file, IEnumerable<Cut> list)
        {
            return new XElement("Project",
                new XElement("Filename", file),
                new XElement("CutList", list.Select(c => new XElement("Cut", new XElement("Start", c.Start), new XElement("End", c.End))))).ToString();
        }

        private static List<Cut> ReadProject(string xml)
        {
            return XElement.Parse(xml).Descendants("Cut")
                .Select(c => new Cut { Start = (ulong)c.Element("Start"), End = (ulong)c.Element("End") })
                .OrderBy(c => c.Start).ToList();
        }

        private string MetadataPath
        {
            get { return path + ".cuts.xml"; }
        }

        // ---- File ----

        public bool FileOpen(string szFilename)
        {
            if (string.IsNullOrEmpty(szFilename) || !File.Exists(szFilename) || new FileInfo(szFilename).Length == 0)
                return false;
            FileClose();
            path = szFilename;
            length = (ulong)new FileInfo(szFilename).Length * 10;
            endPos = length;
            return true;
        }

        public int RWFileOpen(string szName)
        {
            if (!FileOpen(szName))
                return 0;
            if (File.Exists(MetadataPath))
                cuts = ReadProject(File.ReadAllText(MetadataPath));
            return 1;
        }

        public void FileClose()
        {
            path = "";
            length = position = startPos = endPos = 0;
            playing = null;
            cuts = new List<Cut>();
            undo.Clear();
            redo.Clear();
        }

        public string FileGetOpenFilePath()
        {
            return path;
        }

        public string FileGetProjectXML()
        {
            return ProjectXml(path, cuts);
        }

        public bool FileLoadProjectXML(string szXML)
        {
            List<Cut> loaded;
            try
            {
                loaded = ReadProject(szXML);
            }
            catch (Exception)
            {
                return false;
            }
            Changing();
            cuts = loaded;
            return true;
        }

        /// <summary>Encoding read from the file's start: an MPEG pack header or an MP4 "ftyp" box.</summary>
        public string FileGetProgramInfoXML()
        {
            byte[] head = new byte[8];
            if (NavigationIsVideoLoaded())
                using (FileStream stream = File.OpenRead(path))
                    stream.Read(head, 0, head.Length);
            XElement info = new XElement("ProgramInfo", new XElement("Filename", path), new XElement("Duration", Timecode(length)));
            if (head[0] == 0 && head[1] == 0 && head[2] == 1 && head[3] == 0xBA)
                info.Add(new XElement("Encoding", "MPEG2"));
            else if (head[4] == 'f' && head[5] == 't' && head[6] == 'y' && head[7] == 'p')
                info.Add(new XElement("Encoding", "H.264"));
            return info.ToString();
        }

        /// <summary>
        /// Writes the cuts' bytes to szFilename; a profile whose FileType is "Project" asks for a
        /// project instead, written to szFilename + ".xml" with the cuts found between runs of zero
        /// bytes at least a frame long.
        /// </summary>
        public bool FileSaveAs(string szFilename, string szProfile)
        {
            if (!NavigationIsVideoLoaded() || cuts.Count == 0)
                return false;
            string source = path;
            List<Cut> list = new List<Cut>(cuts);
            string fileType = "";
            try
            {
                fileType = (string)XElement.Parse(szProfile).Element("FileType") ?? "";
            }
            catch (Exception)
            {
            }
            if (fileType.Equals("Project", StringComparison.OrdinalIgnoreCase))
                Output(szFilename + ".xml", progress => File.WriteAllText(szFilename + ".xml", ProjectXml(source, Scenes(source))));
            else
                Output(szFilename, progress => WriteCuts(szFilename, new[] { new KeyValuePair<string, List<Cut>>(source, list) }, progress));
            return true;
        }

        private static List<Cut> Scenes(string file)
        {
            byte[] data = File.ReadAllBytes(file);
            long minimum = (long)(FrameLength / 10);
            List<Cut> found = new List<Cut>();
            long start = 0, i = 0;
            while (i < data.Length)
            {
                if (data[i] != 0)
                {
                    i++;
                    continue;
                }
                long run = i;
                while (i < data.Length && data[i] == 0)
                    i++;
                if (i - run < minimum)
                    continue;
                if (run > start)
                    found.Add(new Cut { Start = (ulong)start * 10, End = (ulong)run * 10 });
                start = i;
            }
            if (data.Length > start)
                found.Add(new Cut { Start = (ulong)start * 10, End = (ulong)data.Length * 10 });
            return found;
        }

        private static void WriteCuts(string target, IEnumerable<KeyValuePair<string, List<Cut>>> projects, Action<ushort> progress)
        {
            List<KeyValuePair<string, Cut>> parts = projects.SelectMany(p => p.Value.Select(c => new KeyValuePair<string, Cut>(p.Key, c))).ToList();
            using (FileStream output = File.Create(target))
                for (int n = 0; n < parts.Count; n++)
                {
                    using (FileStream input = File.OpenRead(parts[n].Key))
                    {
                        long from = (long)(parts[n].Value.Start / 10), to = (long)(parts[n].Value.End / 10);
                        input.Seek(from, SeekOrigin.Begin);
                        byte[] buffer = new byte[65536];
                        while (from < to)
                        {
                            int read = input.Read(buffer, 0, (int)Math.Min(buffer.Length, to - from));
                            if (read <= 0)
                                break;
                            output.Write(buffer, 0, read);
                            from += read;
                        }
                    }
                    progress((ushort)((n + 1) * 100 / parts.Count));
                }
        }

        /// <summary>Runs the output on a worker thread; status and completion come through the pump.</summary>
        private void Output(string target, Action<Action<ushort>> work, Action done = null)
        {
            ThreadPool.QueueUserWorkItem(state =>
            {
                bool aborted = false;
                Raise(s => s.OutputStatusUpdate(0, 0, 1, 1, 1, 1));
                try
                {
                    work(percent => Raise(s => s.OutputStatusUpdate(percent, 0, 1, 1, 1, 1)));
                }
                catch (Exception)
                {
                    aborted = true;
                }
                string info = new XElement("OutputInfo", new XElement("OutputFile", target)).ToString();
                Raise(s => s.OutputComplete(info, aborted));
                if (done != null)
                    pending.Enqueue(done);
            });
        }

        // ---- Navigation ----

        public ulong NavigationGetVideoLength()
        {
            return length;
        }

        public bool NavigationIsVideoLoaded()
        {
            return path != "";
        }

        public ulong NavigationGetFrameLength()
        {
            return FrameLength;
        }

        public ulong NavigationGetPosition()
        {
            return Current;
        }

        public ulong NavigationSetPosition(ulong dsPosition)
        {
            position = At(dsPosition);
            if (playing != null)
                playing.Restart();
            return position;
        }

        public ulong NavigationGetStartPos()
        {
            return startPos;
        }

        public ulong NavigationSetStartPos(ulong dsPosition)
        {
            // In past the out point moves the out point to the end: in <= out always holds.
            startPos = At(dsPosition);
            if (startPos > endPos)
                endPos = length;
            return startPos;
        }

        public ulong NavigationGetEndPos()
        {
            return endPos;
        }

        public ulong NavigationSetEndPos(ulong dsPosition)
        {
            // Out before the in point moves the in point to 0.
            endPos = At(dsPosition);
            if (endPos < startPos)
                startPos = 0;
            return endPos;
        }

        public ulong NavigationStepForward(uint nFrames, bool bIFrames)
        {
            return NavigationSetPosition(Current + nFrames * FrameLength);
        }

        public ulong NavigationStepBackward(uint nFrames, bool bIFrames)
        {
            ulong back = nFrames * FrameLength;
            return NavigationSetPosition(Current > back ? Current - back : 0);
        }

        public ulong NavigationJumpForward(uint nSeconds)
        {
            return NavigationSetPosition(Current + nSeconds * Second);
        }

        public ulong NavigationJumpBackward(uint nSeconds)
        {
            ulong back = nSeconds * Second;
            return NavigationSetPosition(Current > back ? Current - back : 0);
        }

        public void NavigationPlayVideo()
        {
            if (NavigationIsVideoLoaded() && playing == null && Current < length)
                playing = Stopwatch.StartNew();
        }

        public void NavigationPauseVideo()
        {
            position = Current;
            playing = null;
        }

        public bool NavigationIsVideoPlaying()
        {
            if (playing != null && Current >= length)
                NavigationPauseVideo();
            return playing != null;
        }

        // ---- Cut list ----

        public ushort CutListGetCount()
        {
            return (ushort)cuts.Count;
        }

        public ulong CutListGetCutStart(ushort iIndex)
        {
            return iIndex < cuts.Count ? cuts[iIndex].Start : 0;
        }

        public ulong CutListGetCutEnd(ushort iIndex)
        {
            return iIndex < cuts.Count ? cuts[iIndex].End : 0;
        }

        /// <summary>
        /// Keeps the cuts in order of start. Unless AllowOverlappingCuts is "true", a new cut
        /// replaces the cuts it overlaps (or is refused when bAutoReplaceOverlap is false).
        /// </summary>
        public bool CutListAddCut(ulong dsCutStart, ulong dsCutEnd, ulong llCutStartByte, ulong llCutEndByte, bool bAutoReplaceOverlap)
        {
            if (!NavigationIsVideoLoaded() || dsCutEnd <= dsCutStart || dsCutEnd > length)
                return false;
            List<Cut> overlapped = cuts.Where(c => c.Start < dsCutEnd && dsCutStart < c.End).ToList();
            bool allowOverlap = GetOption("AllowOverlappingCuts").Equals("true", StringComparison.OrdinalIgnoreCase);
            if (overlapped.Count > 0 && !allowOverlap && !bAutoReplaceOverlap)
                return false;
            Changing();
            if (!allowOverlap)
                cuts = cuts.Except(overlapped).ToList();
            cuts.Add(new Cut { Start = dsCutStart, End = dsCutEnd });
            cuts = cuts.OrderBy(c => c.Start).ToList();
            return true;
        }

        public bool CutListRemoveCut(ushort iIndex)
        {
            if (iIndex >= cuts.Count)
                return false;
            Changing();
            cuts.RemoveAt(iIndex);
            return true;
        }

        public ushort Undo()
        {
            if (undo.Count == 0)
                return 0;
            redo.Push(cuts);
            cuts = undo.Pop();
            return 1;
        }

        public bool IsUndoAvailable()
        {
            return undo.Count > 0;
        }

        public ushort Redo()
        {
            if (redo.Count == 0)
                return 0;
            undo.Push(cuts);
            cuts = redo.Pop();
            return 1;
        }

        public bool IsRedoAvailable()
        {
            return redo.Count > 0;
        }

        // ---- Joiner ----

        public ushort JoinerListGetCount()
        {
            return (ushort)joiner.Count;
        }

        public bool JoinerListAddCurrentProject()
        {
            if (!NavigationIsVideoLoaded() || cuts.Count == 0)
                return false;
            joiner.Add(new KeyValuePair<string, List<Cut>>(path, new List<Cut>(cuts)));
            return true;
        }

        public bool JoinerListRemoveProject(ushort iIndex)
        {
            if (iIndex >= joiner.Count)
                return false;
            joiner.RemoveAt(iIndex);
            return true;
        }

        public bool JoinerListSaveAs(string szFilename, string szProfileXML)
        {
            if (joiner.Count == 0)
                return false;
            List<KeyValuePair<string, List<Cut>>> projects = new List<KeyValuePair<string, List<Cut>>>(joiner);
            Output(szFilename, progress => WriteCuts(szFilename, projects, progress));
            return true;
        }

        // ---- Profiles ----

        public ushort ProfilesGetCount()
        {
            return (ushort)profiles.Length;
        }

        public string ProfilesGetProfileName(ushort iIndex)
        {
            return profiles[iIndex].Name;
        }

        public string ProfilesGetProfileExtension(ushort iIndex)
        {
            return profiles[iIndex].Extension;
        }

        public bool ProfilesIsProfileEnabled(ushort iIndex)
        {
            return profiles[iIndex].Enabled;
        }

        public string ProfilesGetProfileXML(ushort iIndex)
        {
            Profile profile = profiles[iIndex];
            return new XElement("VRDOutputProfile", new XAttribute("enabled", profile.Enabled ? "true" : "false"),
                new XElement("Name", profile.Name), new XElement("OutputMode", "smart"), new XElement("FileType", profile.FileType)).ToString();
        }

        // ---- UI ----

        public void UIToggleThumbnails()
        {
            thumbnails = !thumbnails;
        }

        public bool UIIsThumbNailsActive()
        {
            return thumbnails;
        }

        public void UIToggleClosedCaptions()
        {
            captions = !captions;
        }

        public bool UIIsClosedCaptionsActive()
        {
            return captions;
        }

        public void UISetVolume(ushort iLevel)
        {
            volume = iLevel;
        }

        public void UIShowProgramInfoDialog()
        {
            MessageBox.Show(FileGetProgramInfoXML(), "Program Information");
        }

        public void UIShowEditProfilesDialog()
        {
            MessageBox.Show(string.Join(Environment.NewLine, profiles.Select(p => p.Name + " (*." + p.Extension + ")" + (p.Enabled ? "" : " - disabled"))), "Output Profiles");
        }

        /// <summary>Quick stream fix: writes the whole open video to the file the user picks.</summary>
        public void UIShowQSFDialog()
        {
            if (!NavigationIsVideoLoaded())
                return;
            string source = path;
            ulong whole = length;
            using (SaveFileDialog dialog = new SaveFileDialog { Title = "Quick Stream Fix", FileName = Path.GetFileNameWithoutExtension(source) + "_fixed" + Path.GetExtension(source) })
            {
                if (dialog.ShowDialog() != DialogResult.OK)
                    return;
                string target = dialog.FileName;
                Action done = null;
                if (GetOption("ShowOutputCompleteDlg").Equals("true", StringComparison.OrdinalIgnoreCase))
                    done = () => MessageBox.Show("Output complete: " + target, "Quick Stream Fix");
                Output(target, progress => WriteCuts(target, new[] { new KeyValuePair<string, List<Cut>>(source, new List<Cut> { new Cut { Start = 0, End = whole } }) }, progress), done);
            }
        }

        /// <summary>Activation: there is no licence server here, so it always refuses.</summary>
        public void UIShowRegisterDialog()
        {
            MessageBox.Show("Activation failed: the licence could not be verified.", "License Manager");
        }

        // ---- Helpers, options, audio ----

        public LICENSE_STATUS HelperGetLicenseModuleStatus(string szModuleName)
        {
            return LICENSE_STATUS.NO_LICENSE;
        }

        public ulong HelperGetDSFromTimecode(int iHours, int iMinutes, int iSeconds, int iFrame)
        {
            return (ulong)((iHours * 3600L + iMinutes * 60L + iSeconds) * (long)Second + iFrame * (long)FrameLength);
        }

        public ulong HelperGetDSFromFrameNumber(int iFrame)
        {
            return (ulong)(iFrame * (long)FrameLength);
        }

        public string HelperGetLogPath()
        {
            return Path.Combine(GetOption("LogFileFolder"), GetOption("LogFilename"));
        }

        public bool SetOption(string szOptionName, string szOptionValue)
        {
            options[szOptionName] = szOptionValue;
            return true;
        }

        public string GetOption(string szOptionName)
        {
            string value;
            return options.TryGetValue(szOptionName, out value) ? value : "";
        }

        public ushort AudioGetStreamCount()
        {
            return (ushort)(NavigationIsVideoLoaded() ? 1 : 0);
        }

        public void AudioSelectStream(ushort iStreamIndex)
        {
        }

        public void AudioEnableMetering(int bEnable)
        {
            metering = bEnable != 0;
        }

        // ---- Metadata ----

        public int RWWriteMetadata()
        {
            if (!NavigationIsVideoLoaded())
                return 0;
            try
            {
                File.WriteAllText(MetadataPath, ProjectXml(path, cuts));
            }
            catch (Exception e) when (e is IOException || e is UnauthorizedAccessException)
            {
                return 0;
            }
            return 1;
        }

        public int RWClearMetatadata()
        {
            if (!NavigationIsVideoLoaded())
                return 0;
            File.Delete(MetadataPath);
            return 1;
        }

        public string RWGetMetadataString()
        {
            return string.Join(Environment.NewLine, cuts.Select(c => Timecode(c.Start) + "\t" + Timecode(c.End)));
        }

        /// <summary>A file dropped on the video area is reported as the control reports it.</summary>
        public void DropFile(string file)
        {
            Raise(s => s.DragAndDropFiles(file));
        }
    }
}
