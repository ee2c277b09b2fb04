// Stands in for Bass.Net (namespace Un4seen.Bass), with only the members BrilaLin/src/Audio.vb calls.
// There is no sound device: a stream is a file that exists, its bytes taken as played at a fixed byte rate while the
// clock runs; the END sync is called when a playing stream runs out.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Threading;

namespace Un4seen.Bass
{
    public enum BASSInit { BASS_DEVICE_DEFAULT = 0 }

    public enum BASSFlag { BASS_DEFAULT = 0 }

    [Flags]
    public enum BASSSync { BASS_SYNC_END = 2, BASS_SYNC_MIXTIME = 0x40000000 }

    public enum BASSMode { BASS_POS_BYTES = 0 }

    public enum BASSAttribute { BASS_ATTRIB_VOL = 2 }

    public enum BASSError { BASS_OK = 0, BASS_ERROR_FILEOPEN = 2, BASS_ERROR_HANDLE = 5 }

    public delegate void SYNCPROC(int handle, int channel, int data, IntPtr user);

    public delegate void FILECLOSEPROC(IntPtr user);

    public delegate long FILELENPROC(IntPtr user);

    public delegate int FILEREADPROC(IntPtr buffer, int length, IntPtr user);

    public delegate bool FILESEEKPROC(long offset, IntPtr user);

    // Audio.vb builds one but never hands it to BASS, so it keeps nothing.
    public class BASS_FILEPROCS
    {
        public BASS_FILEPROCS(FILECLOSEPROC close, FILELENPROC length, FILEREADPROC read, FILESEEKPROC seek) { }
    }

    public static class BassNet
    {
        // The registration is accepted as it is; nothing is checked or written.
        public static void Registration(string email, string registrationKey) { }
    }

    public static class Utils
    {
        // Audio.vb asks only for "MMSS": minutes and seconds, "mm:ss".
        public static string FixTimespan(double seconds, string format)
        {
            TimeSpan t = TimeSpan.FromSeconds(seconds);
            return string.Format("{0:00}:{1:00}", (int)t.TotalMinutes, t.Seconds);
        }
    }

    public static class Bass
    {
        // A file's bytes play as a 128 kbit/s MP3 would.
        internal const int BytesPerSecond = 16000;

        private static readonly Dictionary<int, Stream> fStreams = new Dictionary<int, Stream>();
        private static int fLastHandle;
        private static BASSError fError;

        /// <summary>
        /// Any device and arguments succeed here, and no output is opened; the real BASS_Init fails
        /// when it can't open an output device.
        /// </summary>
        public static bool BASS_Init(int device, int freq, BASSInit flags, IntPtr win) { return true; }

        public static bool BASS_Free()
        {
            lock (fStreams)
            {
                foreach (Stream s in fStreams.Values) s.Free();
                fStreams.Clear();
            }
            return true;
        }

        public static BASSError BASS_ErrorGetCode() { return fError; }

        // Audio.vb opens whole files (offset and length 0).
        public static int BASS_StreamCreateFile(string file, long offset, long length, BASSFlag flags)
        {
            lock (fStreams)
            {
                // Any existing file opens, whatever its bytes hold; the real call fails on a file
                // that is not in an audio format it can decode.
                if (!File.Exists(file))
                {
                    fError = BASSError.BASS_ERROR_FILEOPEN;
                    return 0;
                }
                fLastHandle++;
                fStreams[fLastHandle] = new Stream(fLastHandle, new FileInfo(file).Length);
                fError = BASSError.BASS_OK;
                return fLastHandle;
            }
        }

        public static bool BASS_StreamFree(int handle)
        {
            lock (fStreams)
            {
                Stream s = Get(handle);
                if (s == null) return false;
                s.Free();
                fStreams.Remove(handle);
                return true;
            }
        }

        /// <summary>
        /// Every sync set here acts as an end sync, and type and param are ignored; in Bass.Net the
        /// type chooses the event, such as a position being reached.
        /// </summary>
        public static int BASS_ChannelSetSync(int handle, BASSSync type, long param, SYNCPROC proc, IntPtr user)
        {
            lock (fStreams)
            {
                Stream s = Get(handle);
                if (s == null) return 0;
                fLastHandle++;
                s.SetEnd(fLastHandle, proc, user);
                return fLastHandle;
            }
        }

        public static long BASS_ChannelGetLength(int handle, BASSMode mode)
        {
            Stream s = Get(handle);
            return s == null ? -1 : s.Length;
        }

        /// <summary>
        /// In Bass.Net the rate comes from the stream's own sample format; here it is fixed, so
        /// 32000 bytes are always 2 seconds.
        /// </summary>
        public static double BASS_ChannelBytes2Seconds(int handle, long pos)
        {
            return Get(handle) == null ? -1 : (double)pos / BytesPerSecond;
        }

        public static long BASS_ChannelSeconds2Bytes(int handle, double pos)
        {
            return Get(handle) == null ? -1 : (long)(pos * BytesPerSecond);
        }

        // No sound, so the volume has nothing to act on.
        public static bool BASS_ChannelSetAttribute(int handle, BASSAttribute attrib, float value) { return Get(handle) != null; }

        public static bool BASS_ChannelSlideAttribute(int handle, BASSAttribute attrib, float value, int time) { return Get(handle) != null; }

        public static bool BASS_ChannelPlay(int handle, bool restart)
        {
            Stream s = Get(handle);
            if (s == null) return false;
            s.Play(restart);
            return true;
        }

        public static bool BASS_ChannelStop(int handle)
        {
            Stream s = Get(handle);
            if (s == null) return false;
            s.Stop();
            return true;
        }

        public static long BASS_ChannelGetPosition(int handle)
        {
            Stream s = Get(handle);
            return s == null ? -1 : s.Position;
        }

        public static bool BASS_ChannelSetPosition(int handle, long pos)
        {
            Stream s = Get(handle);
            if (s == null) return false;
            s.Position = pos;
            return true;
        }

        private static Stream Get(int handle)
        {
            lock (fStreams)
            {
                Stream s;
                fStreams.TryGetValue(handle, out s);
                fError = s == null ? BASSError.BASS_ERROR_HANDLE : BASSError.BASS_OK;
                return s;
            }
        }
    }

    // One open stream: its position is where it stood when last set or stopped, plus what the clock has played since.
    internal class Stream
    {
        private readonly int fHandle;
        private readonly Stopwatch fClock = new Stopwatch();
        private readonly Timer fTimer;
        private long fStart;
        private SYNCPROC fEnd;
        private int fSync;
        private IntPtr fUser;

        public Stream(int handle, long length)
        {
            fHandle = handle;
            Length = length;
            fTimer = new Timer(RunOut);
        }

        public long Length { get; private set; }

        public long Position
        {
            get { lock (fClock) return Math.Min(Length, fStart + fClock.ElapsedMilliseconds * Bass.BytesPerSecond / 1000); }
            set { lock (fClock) { fStart = value; if (fClock.IsRunning) fClock.Restart(); Schedule(); } }
        }

        public void SetEnd(int sync, SYNCPROC proc, IntPtr user)
        {
            lock (fClock) { fSync = sync; fEnd = proc; fUser = user; Schedule(); }
        }

        public void Play(bool restart)
        {
            lock (fClock) { if (restart) fStart = 0; fClock.Start(); Schedule(); }
        }

        public void Stop()
        {
            lock (fClock) { fStart = Position; fClock.Reset(); Schedule(); }
        }

        public void Free()
        {
            Stop();
            fTimer.Dispose();
        }

        // Sets the timer to the moment a playing stream runs out.
        private void Schedule()
        {
            long due = fClock.IsRunning && fEnd != null ? (Length - Position) * 1000 / Bass.BytesPerSecond : Timeout.Infinite;
            fTimer.Change(due, Timeout.Infinite);
        }

        private void RunOut(object state)
        {
            SYNCPROC end;
            lock (fClock)
            {
                if (!fClock.IsRunning) return;
                if (Position < Length)
                {
                    Schedule();
                    return;
                }
                Stop();
                end = fEnd;
            }
            end(fSync, fHandle, 0, fUser);
        }
    }
}
