using System.IO;
using VALRIVIA.Framework.Globalization.Localizer;
using VALRIVIA.Framework.Serialization;
using VALRIVIA.Framework.UI.Forms.Control;
using Xunit;

namespace MidarelDynaDoctor.CSharp.Tests.Framework
{
    public class MessageManagerTests
    {
        [Fact]
        public void MessagesComeFromTheCultureFileById()
        {
            string path = Path.GetTempFileName();
            try
            {
                File.WriteAllText(path,
                    "<CultureEntity><Name>en</Name>" +
                    "<ControlResource><Items><Item><Value>MenuWindow.ReportButton</Value><Content>Report</Content></Item></Items></ControlResource>" +
                    "<MessageResource><Items>" +
                    "<Item><Value>206</Value><Content>Outdoor unit {0}</Content></Item>" +
                    "<Item><Value>214</Value><Content>Please wait.</Content></Item>" +
                    "</Items></MessageResource></CultureEntity>");
                CultureEntity culture = new XmlFileSerializer<CultureEntity>().Deserialize(path);
                var manager = new MessageManager(culture, null);

                Assert.Equal("en", culture.Name);
                Assert.Equal("Please wait.", manager.GetMessage(214));
                Assert.Equal("Outdoor unit 3", manager.GetMessage(206, 3));
                Assert.Equal(string.Empty, manager.GetMessage(9999));
            }
            finally
            {
                File.Delete(path);
            }
        }
    }
}
