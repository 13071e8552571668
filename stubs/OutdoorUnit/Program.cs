// Stand-in for the outdoor unit: serves COM<PortNo> from a pseudo-terminal with live frames and answers the program's requests.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Threading;
using Mono.Unix;
using Mono.Unix.Native;

namespace OutdoorUnit
{
    /// <summary>
    /// Opens a pseudo-terminal, links it as COM&lt;PortNo&gt; in the program's working folder and streams
    /// frames (F8 F8, 127 payload bytes summing to 0 mod 256, 0A): pages 0 to 3 each second, paced like
    /// 9600 baud. Answers the EEPROM read request (address E000) with page 82 and the product request
    /// (7777 begin/end) with page 96, follows test operation (7779: on/off, mode), and logs every frame the
    /// program sends (manual setting frames too).
    /// Usage: mono OutdoorUnit.exe [--port N] [--dir FOLDER]; Ctrl+C or SIGTERM stops it and removes the link.
    /// </summary>
    internal static class Program
    {
        private static int Main(string[] args)
        {
            int port = 1;
            string dir = ".";
            for (int i = 0; i < args.Length; i += 2)
            {
                if (args[i] == "--port" && i + 1 < args.Length) port = int.Parse(args[i + 1]);
                else if (args[i] == "--dir" && i + 1 < args.Length) dir = args[i + 1];
                else
                {
                    Console.Error.WriteLine("usage: mono OutdoorUnit.exe [--port N] [--dir FOLDER]");
                    return 2;
                }
            }

            using (var pty = new PseudoTerminal())
            {
                var link = new UnixSymbolicLinkInfo(Path.Combine(Path.GetFullPath(dir), "COM" + port));
                if (link.Exists)
                {
                    if (!link.IsSymbolicLink)
                    {
                        Console.Error.WriteLine("{0} exists and is not a link", link.FullName);
                        return 1;
                    }
                    link.Delete();
                }
                link.CreateSymbolicLinkTo(pty.SlaveName);
                Unit.Log("linked {0} -> {1}", link.FullName, pty.SlaveName);

                var unit = new Unit(pty);
                var worker = new Thread(unit.Run) { IsBackground = true };
                worker.Start();
                UnixSignal.WaitAny(new[] { new UnixSignal(Signum.SIGINT), new UnixSignal(Signum.SIGTERM) });
                unit.Stop();
                worker.Join();
                link.Delete();
                Unit.Log("stopped, removed {0}", link.FullName);
            }
            return 0;
        }
    }

    /// <summary>
    /// The unit's data and its answers. Data byte k of page p is payload[2 + k]; the program keeps it at
    /// nibbles 0x100 * p + 2k (low) and + 1 (high), so a 16-bit value at bytes k, k + 1 (low byte first)
    /// fills nibbles 2k to 2k + 3. Page 0 is the outdoor unit, page 1 the indoor unit:
    /// 0-1 cycle counter, then page 0: 2-3 TD, 4-5 TS (0.1 degC), 6-7 Pd, 8-9 Ps (kPa), 10 compressor Hz,
    /// 11 mode 0-3, 12 on/off, 13-14 PMV pulses, 15 check code, 16-17 TO (0.1 degC), 18 outdoor and 19 indoor
    /// unit count, then the refrigerant check: 20 judgement (FF checking, 0 adequate, 1 shortage, 2 overcharge),
    /// 21 liquid level (%), 22 shortage rate (%, signed), 23-24 refrigerant to add (0.1 kg), then 25 renewal
    /// (1 in every second minute, 0 otherwise);
    /// page 1: 2-3 TA, 4-5 TC1, 6-7 TC2, 8-9 TCJ (0.1 degC), 10 fan tap 0-4, 11 mode, 12 on/off,
    /// 13-14 PMV pulses, 15 check code, 16 connected (1). Page 2 is the second outdoor unit: bytes 2-17 as on
    /// page 0, its own values. Page 3 holds a ramp (byte k = 16p + k + cycle).
    /// The Indication files in 012_MidarelDynaDoctor/data name these addresses.
    /// </summary>
    internal sealed class Unit
    {
        private const int PayloadLength = 127;
        private const int DataLength = 124;
        // 130 bytes take 135 ms at 9600 baud. Random gaps keep four pages near a second and stop the
        // program's 500 ms polls from always landing on the same page.
        private const int PageGapMin = 150;
        private const int PageGapMax = 350;
        // A reply stays the newest frame past at least one of the program's 500 ms polls.
        private const int ReplyQuiet = 700;
        private const int EepromAddress = 0xE000;
        private const int ProductAddress = 0x7777;
        private const int RebootAddress = 0x7778;
        private const int TestOperationAddress = 0x7779;

        private readonly PseudoTerminal _pty;
        private readonly Queue<byte[]> _replies = new Queue<byte[]>();
        private readonly List<byte> _received = new List<byte>();
        private readonly List<byte> _skipped = new List<byte>();
        private readonly Random _random = new Random();
        private readonly DateTime _start = DateTime.Now;
        private volatile bool _stopping;
        private bool _productMode;
        private int _productStep;
        private int _page;
        private int _cycle;
        // Test operation: on/off and a mode code set by the program (none: the mode follows the clock).
        private bool _running = true;
        private int? _mode;
        // The refrigerant check runs for CheckSeconds from the start and from each switch-on, then judges.
        private const int CheckSeconds = 30;
        private DateTime _checkStart = DateTime.Now;

        public Unit(PseudoTerminal pty)
        {
            _pty = pty;
        }

        public static void Log(string format, params object[] args)
        {
            Console.WriteLine(DateTime.Now.ToString("HH:mm:ss.fff ") + string.Format(format, args));
        }

        public void Stop()
        {
            _stopping = true;
        }

        public void Run()
        {
            while (!_stopping)
            {
                int wait;
                byte[] frame;
                if (_replies.Count > 0)
                {
                    frame = _replies.Dequeue();
                    wait = ReplyQuiet;
                }
                else if (_productMode)
                {
                    frame = ProductFrame(_productStep++ % 2 == 0);
                    wait = ReplyQuiet;
                }
                else
                {
                    if (_page == 0) _cycle++;
                    frame = LiveFrame(_page);
                    _page = (_page + 1) % 4;
                    wait = _random.Next(PageGapMin, PageGapMax + 1);
                }
                // Nobody reads while the program is closed or replaying: the frame is dropped.
                _pty.Write(frame);
                for (var until = DateTime.Now.AddMilliseconds(wait); DateTime.Now < until && !_stopping;)
                {
                    Thread.Sleep(20);
                    ReadRequests();
                }
            }
        }

        private byte[] LiveFrame(int page)
        {
            double t = (DateTime.Now - _start).TotalSeconds;
            var data = new byte[DataLength];
            int mode = _mode ?? (int)(t / 60) % 4;
            byte on = (byte)(_running ? 1 : 0);
            switch (page)
            {
                case 0:
                case 2:
                    // The second unit (page 2) runs lower than the first.
                    int lower = page / 2;
                    Put16(data, 0, _cycle);
                    Put16(data, 2, Wave(700 - 100 * lower, 100, t, 20));
                    Put16(data, 4, Wave(100, 30, t, 15));
                    Put16(data, 6, Wave(2800 - 200 * lower, 150, t, 30));
                    Put16(data, 8, Wave(900, 60, t, 25));
                    data[10] = (byte)(_running ? Wave(60 - 20 * lower, 25, t, 10) : 0);
                    data[11] = (byte)mode;
                    data[12] = on;
                    Put16(data, 13, Wave(250, 200, t, 12));
                    // Check code 4 shows for 20 s of every 2 minutes, 0 (none) otherwise.
                    data[15] = (byte)((int)(t / 20) % 6 == 5 ? 4 : 0);
                    Put16(data, 16, Wave(250 - 30 * lower, 50, t, 40));
                    if (page == 2) break;
                    data[18] = 2;
                    data[19] = 1;
                    PutRefrigerantCheck(data, t);
                    data[25] = (byte)((int)(t / 60) % 2);
                    break;
                case 1:
                    Put16(data, 0, _cycle);
                    Put16(data, 2, Wave(240, 20, t, 30));
                    Put16(data, 4, Wave(120, 30, t, 20));
                    Put16(data, 6, Wave(100, 30, t, 22));
                    Put16(data, 8, Wave(90, 30, t, 18));
                    data[10] = (byte)((int)(t / 15) % 5);
                    data[11] = (byte)mode;
                    data[12] = on;
                    Put16(data, 13, Wave(200, 100, t, 14));
                    data[16] = 1;
                    break;
                default:
                    for (int k = 0; k < DataLength; k++) data[k] = (byte)(16 * page + k + _cycle);
                    break;
            }
            return Frame(page, data);
        }

        private void PutRefrigerantCheck(byte[] data, double t)
        {
            // The shortage rate drifts slowly; the judgement follows it once the check has run long enough.
            int shortage = Wave(5, 20, t, 600);
            data[21] = (byte)(100 - shortage);
            data[22] = (byte)(sbyte)shortage;
            bool checking = !_running || (DateTime.Now - _checkStart).TotalSeconds < CheckSeconds;
            data[20] = checking ? (byte)0xFF : (byte)(shortage > 10 ? 1 : shortage < -10 ? 2 : 0);
            Put16(data, 23, checking || shortage <= 0 ? 0 : shortage * 3);
        }

        private static byte[] EepromFrame(int block)
        {
            // payload[2..65] is the block's 64 bytes, payload[66] the block number.
            var data = new byte[DataLength];
            for (int i = 0; i < 64; i++) data[i] = (byte)(block * 64 + i);
            data[64] = (byte)block;
            return Frame(82, data);
        }

        private static byte[] ProductFrame(bool outdoor)
        {
            // After the first two payload bytes: 1-2 line (0x0800 = indoor), 3 outdoor address,
            // 4 outdoor count, 5 indoor count, 10 indoor address; a model name from 16. One outdoor unit
            // (the centre, address 1) and one indoor unit.
            var data = new byte[DataLength];
            data[1] = (byte)(outdoor ? 0x00 : 0x08);
            data[3] = 1;
            data[4] = 1;
            data[5] = 1;
            data[10] = 1;
            var name = System.Text.Encoding.ASCII.GetBytes(outdoor ? "OUTDOOR-DEMO" : "INDOOR-DEMO");
            Array.Copy(name, 0, data, 16, name.Length);
            return Frame(96, data);
        }

        private static byte[] Frame(int page, byte[] data)
        {
            var frame = new byte[PayloadLength + 3];
            frame[0] = 0xF8;
            frame[1] = 0xF8;
            frame[3] = (byte)page;
            Array.Copy(data, 0, frame, 4, DataLength);
            int sum = 0;
            for (int i = 2; i < PayloadLength + 1; i++) sum += frame[i];
            frame[PayloadLength + 1] = (byte)(-sum & 0xFF);
            frame[PayloadLength + 2] = 0x0A;
            return frame;
        }

        private static int Wave(int centre, int amplitude, double t, double period)
        {
            return centre + (int)Math.Round(amplitude * Math.Sin(2 * Math.PI * t / period));
        }

        private static void Put16(byte[] data, int index, int value)
        {
            data[index] = (byte)value;
            data[index + 1] = (byte)(value >> 8);
        }

        /// <summary>
        /// The program's frames: [L][C][address low][address high][C + 1 data bytes][S], L = C + 4, the
        /// bytes after L summing to 0 mod 256. Bytes that start no valid frame are skipped and logged.
        /// </summary>
        private void ReadRequests()
        {
            var buffer = new byte[1024];
            int count;
            while ((count = _pty.Read(buffer)) > 0) _received.AddRange(buffer.Take(count));
            while (_received.Count > 0)
            {
                int length = _received[0] + 2;
                if (length >= 6 && _received.Count < length) break;
                if (length >= 6 && _received[1] + 4 == _received[0] && _received.Skip(1).Take(length - 1).Sum(b => b) % 256 == 0)
                {
                    FlushSkipped();
                    Handle(_received.Take(length).ToArray());
                    _received.RemoveRange(0, length);
                }
                else
                {
                    _skipped.Add(_received[0]);
                    _received.RemoveAt(0);
                }
            }
            FlushSkipped();
        }

        private void Handle(byte[] frame)
        {
            int address = frame[2] | frame[3] << 8;
            var data = frame.Skip(4).Take(frame.Length - 5).ToArray();
            Log("received address={0:X4} count={1} data={2}", address, frame[1], BitConverter.ToString(data));
            if (address == EepromAddress)
            {
                Log("EEPROM block {0}: answering with page 82", data[0]);
                _replies.Enqueue(EepromFrame(data[0]));
            }
            else if (address == ProductAddress && (data[0] == 240 || data[0] == 255))
            {
                _productMode = data[0] == 240;
                _productStep = 0;
                Log(_productMode ? "product read-out begins: sending page 96" : "product read-out ends");
            }
            else if (address == RebootAddress)
            {
                Log("reboot requested");
            }
            else if (address == TestOperationAddress)
            {
                // data[0] target unit (FF all), data[1] 1 on, 2 off, 3 test, data[2] mode 1 cool, 2 heat, 3 dry, 4 fan.
                if ((data[1] == 1 || data[1] == 3) && !_running) _checkStart = DateTime.Now;
                if (data[1] == 1 || data[1] == 3) _running = true;
                else if (data[1] == 2) _running = false;
                int[] modes = { -1, 1, 2, 3, 0 };
                if (data[2] < modes.Length && modes[data[2]] >= 0) _mode = modes[data[2]];
                Log("test operation: unit {0:X2} {1}, mode {2}", data[0], _running ? "runs" : "stops", _mode);
            }
        }

        private void FlushSkipped()
        {
            if (_skipped.Count == 0) return;
            Log("received bytes outside a frame: {0}", BitConverter.ToString(_skipped.ToArray()));
            _skipped.Clear();
        }
    }

    /// <summary>
    /// A pseudo-terminal pair from libc. The unit holds both ends, so the program's open/close probe
    /// never hangs the line up; writes to the master don't block.
    /// </summary>
    internal sealed class PseudoTerminal : IDisposable
    {
        private const int O_RDWR = 2;
        private const int O_NOCTTY = 0x100;
        private const int O_NONBLOCK = 0x800;
        private const int F_GETFL = 3;
        private const int F_SETFL = 4;
        private const int FIONREAD = 0x541B;
        private const int TCIFLUSH = 0;

        private readonly int _master;
        private readonly int _slave;

        public PseudoTerminal()
        {
            _master = posix_openpt(O_RDWR | O_NOCTTY);
            if (_master < 0 || grantpt(_master) != 0 || unlockpt(_master) != 0)
                throw new IOException("no pseudo-terminal, errno " + Marshal.GetLastWin32Error());
            SlaveName = Marshal.PtrToStringAnsi(ptsname(_master));
            _slave = open(SlaveName, O_RDWR | O_NOCTTY);
            // Raw mode: no echo, no line editing, bytes pass unchanged.
            var termios = new byte[256];
            tcgetattr(_slave, termios);
            cfmakeraw(termios);
            tcsetattr(_slave, 0, termios);
            fcntl(_master, F_SETFL, fcntl(_master, F_GETFL, 0) | O_NONBLOCK);
        }

        public string SlaveName { get; }

        public void Write(byte[] data)
        {
            // More than two unread frames means nobody reads (port closed, replay): drop them, so the
            // program never gets stale frames when it opens the port.
            int unread;
            if (ioctl(_slave, FIONREAD, out unread) == 0 && unread > 2 * data.Length) tcflush(_slave, TCIFLUSH);
            write(_master, data, (IntPtr)data.Length);
        }

        public int Read(byte[] buffer)
        {
            long count = (long)read(_master, buffer, (IntPtr)buffer.Length);
            return count > 0 ? (int)count : 0;
        }

        public void Dispose()
        {
            close(_slave);
            close(_master);
        }

        [DllImport("libc", SetLastError = true)] private static extern int posix_openpt(int flags);
        [DllImport("libc", SetLastError = true)] private static extern int grantpt(int fd);
        [DllImport("libc", SetLastError = true)] private static extern int unlockpt(int fd);
        [DllImport("libc")] private static extern IntPtr ptsname(int fd);
        [DllImport("libc", SetLastError = true)] private static extern int open(string path, int flags);
        [DllImport("libc")] private static extern int tcgetattr(int fd, byte[] termios);
        [DllImport("libc")] private static extern void cfmakeraw(byte[] termios);
        [DllImport("libc")] private static extern int tcsetattr(int fd, int actions, byte[] termios);
        [DllImport("libc")] private static extern int ioctl(int fd, int request, out int value);
        [DllImport("libc")] private static extern int tcflush(int fd, int queue);
        [DllImport("libc")] private static extern int fcntl(int fd, int command, int argument);
        [DllImport("libc")] private static extern IntPtr read(int fd, byte[] buffer, IntPtr count);
        [DllImport("libc")] private static extern IntPtr write(int fd, byte[] buffer, IntPtr count);
        [DllImport("libc")] private static extern int close(int fd);
    }
}
