using System;
using System.Collections.Generic;

using System.IO.Ports;
using VALRIVIA.Framework.Device.Serial;

namespace VALRIVIA.Framework.Util
{
    /// <summary>
    /// SerialControllerクラスの補助メソッドを含むユーティリティクラスです。
    /// </summary>
    public class SerialUtils
    {
        /// <summary>
        /// 使用可能なポート番号を取得します。
        /// </summary>
        public static KeyValuePair<int, string>[] GetPorts()
        {
            SortedList<int, string> temp = new SortedList<int, string>();

            List<string> portNames = new List<string>(System.IO.Ports.SerialPort.GetPortNames());
            // Mono opens "COM<n>" as a file in the working folder, so the COM<n> entries there are ports too.
            if (Environment.OSVersion.Platform == PlatformID.Unix)
                foreach (string path in System.IO.Directory.GetFiles(".", "COM*")) portNames.Add(System.IO.Path.GetFileName(path));

            foreach (string portName in portNames)
            {
                // Only names of "COM" plus a number are ports here; Mono on Linux also lists /dev/tty* names.
                int portNo;
                if (!int.TryParse(portName.Replace("COM", ""), out portNo)) continue;
                // The sorted list orders ports by number, so COM10 comes after COM2; a repeated
                // number makes Add throw.
                temp.Add(portNo, portName);
            }

            List<KeyValuePair<int, string>> ports = new List<KeyValuePair<int, string>>();
            ports.AddRange(temp);

            return ports.ToArray();
        }
    }
}
