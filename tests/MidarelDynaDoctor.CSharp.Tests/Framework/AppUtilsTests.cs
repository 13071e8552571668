/*
 * Checks that AppUtils.GetAppSetting reads the appSettings of the running program's config file
 * and gives null for a key it lacks. The test writes a temporary config, makes an AppDomain whose
 * ConfigurationFile is that file, and runs ReadSettings inside it. ReadSettings stores what it
 * read in that domain's data slots, and the test reads them back from outside.
 */
using System;
using System.IO;
using VALRIVIA.Framework.Util;
using Xunit;

namespace MidarelDynaDoctor.CSharp.Tests.Framework
{
    public class AppUtilsTests
    {
        [Fact]
        public void GetAppSettingReadsTheProgramConfigAndGivesNullForAnAbsentKey()
        {
            string config = Path.GetTempFileName();
            File.WriteAllText(config, "<configuration><appSettings><add key=\"culture\" value=\"Data\\Culture.xml\"/></appSettings></configuration>");
            // A domain of its own stands for the program, whose config file the framework reads.
            var setup = new AppDomainSetup { ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, ConfigurationFile = config };
            AppDomain domain = AppDomain.CreateDomain("program", null, setup);
            try
            {
                // The callback is static, so it can run inside the other domain. Whatever it reads
                // comes back only through SetData and GetData.
                domain.DoCallBack(ReadSettings);
                Assert.Equal("Data\\Culture.xml", domain.GetData("culture"));
                Assert.Null(domain.GetData("absent"));
            }
            finally
            {
                // The domain is unloaded and the config deleted even when an assertion fails.
                AppDomain.Unload(domain);
                File.Delete(config);
            }
        }

        private static void ReadSettings()
        {
            // This runs inside the new domain, so GetAppSetting sees the temporary config rather
            // than the test runner's own.
            AppDomain.CurrentDomain.SetData("culture", AppUtils.GetAppSetting("culture"));
            AppDomain.CurrentDomain.SetData("absent", AppUtils.GetAppSetting("NoSuchKey"));
        }
    }
}
