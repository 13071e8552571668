using System;
using System.Collections;
using System.Diagnostics;
using System.IO;
using System.IO.Ports;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Threading;
using VALRIVIA.Framework.Device.Serial;
using Xunit;

namespace MidarelDynaDoctor.CSharp.Tests.Framework
{
    /// <summary>
    /// The unit's link as the program opens it: "COM" + PortNo in the working folder, linked to a pseudo-terminal.
    /// </summary>
    public class SerialReadLoopTests
    {
        [DllImport("libc", SetLastError = true)] private static extern int posix_openpt(int flags);
        [DllImport("libc")] private static extern int grantpt(int fd);
        [DllImport("libc")] private static extern int unlockpt(int fd);
        [DllImport("libc")] private static extern IntPtr ptsname(int fd);
        [DllImport("libc")] private static extern int symlink(string target, string path);
        [DllImport("libc")] private static extern int close(int fd);
        [DllImport("libc")] private static extern IntPtr write(int fd, byte[] buffer, IntPtr count);
        [DllImport("libc")] private static extern IntPtr read(int fd, byte[] buffer, IntPtr count);

        [Fact]
        public void QueuingControllerQueuesReceivedBytesAndSendsQueuedOnes()
        {
            // Mono opens a pseudo-terminal only with stubs/ptyshim preloaded, so the scenario runs in a child Mono
            // that has it, in a scratch folder that takes the COM link.
            string folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(folder);
            try
            {
                string shim = Path.Combine(folder, "libptyshim.so");
                Assert.Equal(string.Empty, Run("gcc", $"-shared -fPIC -o \"{shim}\" \"{FindShimSource()}\" -ldl", folder, null));
                string references = string.Join(" ", new[] { GetType(), typeof(Assert), typeof(QueuingController) }.Select(type => $"-r:\"{type.Assembly.Location}\""));
                string output = Run("csharp", $"{references} -e '{GetType().FullName}.Scenario(); System.Console.WriteLine(\"PASS\");'", folder, shim);
                Assert.True(output.TrimEnd().EndsWith("PASS"), output);
            }
            finally
            {
                Directory.Delete(folder, true);
            }
        }

        /// <summary>
        /// Runs in the child: links COM7 in the working folder to a new pseudo-terminal and talks to the controller through it.
        /// </summary>
        public static void Scenario()
        {
            int master = posix_openpt(0x2 | 0x100); // O_RDWR | O_NOCTTY
            Assert.True(master >= 0 && grantpt(master) == 0 && unlockpt(master) == 0);
            try
            {
                Assert.Equal(0, symlink(Marshal.PtrToStringAnsi(ptsname(master)), "COM7"));
                // RequestToSend keeps the RTS line, which a pseudo-terminal lacks, out of the handshake.
                var setting = new SerialSetting { PortNo = 7, HandShake = Handshake.RequestToSend, ReadTimeout = 100 };
                var controller = new QueuingController(setting) { ReceivedDataQueue = new Queue(), SendDataQueue = new Queue() };
                controller.Start();
                try
                {
                    byte[] frame = { 0x10, 0x20, 0x30 };
                    write(master, frame, (IntPtr)frame.Length);
                    Assert.Equal(frame, WaitForReceived(controller.ReceivedDataQueue));

                    lock (controller.SendDataQueue)
                        controller.SendDataQueue.Enqueue(new byte[] { 0xA5, 0x5A });
                    var sent = new byte[16];
                    int length = (int)read(master, sent, (IntPtr)sent.Length);
                    Assert.Equal(new byte[] { 0xA5, 0x5A }, new ArraySegment<byte>(sent, 0, length));
                }
                finally
                {
                    controller.Stop();
                }
                Assert.False(controller.IsOpen);
            }
            finally
            {
                close(master);
            }
        }

        private static string Run(string fileName, string arguments, string folder, string preload)
        {
            var info = new ProcessStartInfo(fileName, arguments) { WorkingDirectory = folder, UseShellExecute = false, RedirectStandardOutput = true, RedirectStandardError = true };
            if (preload != null)
                info.EnvironmentVariables["LD_PRELOAD"] = preload;
            using (Process process = Process.Start(info))
            {
                // A broken loop can leave the child waiting on the terminal, so it gets a minute.
                if (!process.WaitForExit(60000))
                    process.Kill();
                return process.StandardOutput.ReadToEnd() + process.StandardError.ReadToEnd();
            }
        }

        private static string FindShimSource([CallerFilePath] string sourcePath = "")
        {
            for (string folder = Path.GetDirectoryName(sourcePath); folder != null; folder = Path.GetDirectoryName(folder))
            {
                string candidate = Path.Combine(folder, "stubs", "ptyshim", "ptyshim.c");
                if (File.Exists(candidate))
                    return candidate;
            }
            throw new FileNotFoundException("stubs/ptyshim/ptyshim.c");
        }

        private static byte[] WaitForReceived(Queue queue)
        {
            var received = new MemoryStream();
            for (int i = 0; i < 200 && received.Length < 3; i++)
            {
                Thread.Sleep(10);
                lock (queue)
                    while (queue.Count > 0)
                        received.Write((byte[])queue.Peek(), 0, ((byte[])queue.Dequeue()).Length);
            }
            return received.ToArray();
        }
    }
}
