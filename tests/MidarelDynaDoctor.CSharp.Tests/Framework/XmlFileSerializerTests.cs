/*
 * Checks XmlFileSerializer on SerialSetting. One test writes a setting to a temporary file and
 * reads it back field by field. The other expects null from Deserialize when the file is truncated
 * or does not exist.
 */
using System.IO;
using System.IO.Ports;
using VALRIVIA.Framework.Device.Serial;
using VALRIVIA.Framework.Serialization;
using Xunit;

namespace MidarelDynaDoctor.CSharp.Tests.Framework
{
    public class XmlFileSerializerTests
    {
        [Fact]
        public void SettingSurvivesFileRoundTrip()
        {
            string path = Path.GetTempFileName();
            try
            {
                var serializer = new XmlFileSerializer<SerialSetting>();
                serializer.Serialize(path, new SerialSetting { PortNo = 3, BaudRate = 19200, Parity = Parity.Even, ReadQueueLimit = 5 });

                SerialSetting read = serializer.Deserialize(path);

                // The setting was written with PortNo 3 only, so the test expects PortName to be
                // built from it as "COM3".
                Assert.Equal("COM3", read.PortName);
                Assert.Equal(19200, read.BaudRate);
                Assert.Equal(Parity.Even, read.Parity);
                Assert.Equal(5, read.ReadQueueLimit);
            }
            finally
            {
                File.Delete(path);
            }
        }

        [Fact]
        public void MissingOrBrokenFileGivesNull()
        {
            string path = Path.GetTempFileName();
            try
            {
                // The XML is cut off mid-element, so it cannot be parsed.
                File.WriteAllText(path, "<SerialSetting><PortNo>x");
                var serializer = new XmlFileSerializer<SerialSetting>();

                Assert.Null(serializer.Deserialize(path));
                // This path is never created, so it covers a missing file rather than a broken
                // one.
                Assert.Null(serializer.Deserialize(path + ".missing"));
            }
            finally
            {
                File.Delete(path);
            }
        }
    }
}
