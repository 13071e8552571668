/*
 * Exercises ActivationController and the licence files. Initialize on the kit throws
 * ActivationException and leaves the controller neither initialised nor activated. Before
 * initialisation, every registration, query and finish call throws, and both Registration
 * overloads with arguments report NotInitialized. A null LicenseResource, or one lacking either
 * file, gives an argument exception. A missing user licence file gives FailedToReadFile.
 */
using System.IO;
using Midarel.DynaDoctor.Activation;
using Xunit;

namespace MidarelDynaDoctor.CSharp.Tests.Parts
{
    // 004: the licence check as 002's ActivationDialog runs it, on the copy-protection kit that always refuses.
    public class ActivationControllerTests
    {
        [Fact]
        public void Licence_check_reads_the_resource_and_stays_not_activated()
        {
            // GetRemainDays: LicenseResource.Read, Initialize, IsActivated.
            var path = Path.GetTempFileName();
            try
            {
                // The resource goes through Write and Read first, so Initialize gets exactly what
                // Read parses back. ResourceFile names a path that is never created.
                LicenseResource.Write(path, new LicenseResource { FunctionFile = "kit.dll", ResourceFile = path + ".missing", Lockword = "lock" });
                var resource = LicenseResource.Read(path);
                var controller = new ActivationController();

                var ex = Assert.Throws<ActivationException>(() => controller.Initialize(resource));

                // The trailing space keeps a code such as 20 from matching code 2.
                Assert.Contains("エラーコード 2 ", ex.Message);
                // The failure must not mark the licence resource as disabled.
                Assert.False(resource.Disabled);
                Assert.False(controller.IsActivated);
            }
            finally
            {
                File.Delete(path);
            }
        }

        [Fact]
        public void Wrong_lockword_leaves_the_controller_uninitialised_with_no_key()
        {
            // Unlike the first test, the resource file exists here (an empty temporary file), so
            // the failure comes from the check against the lockword.
            var resourceFile = Path.GetTempFileName();
            try
            {
                var controller = new ActivationController();

                Assert.Throws<ActivationException>(() => controller.Initialize(new LicenseResource { FunctionFile = "kit.dll", ResourceFile = resourceFile, Lockword = "lock" }));

                Assert.False(controller.IsInitialized);
                Assert.False(controller.IsActivated);
                // The machine key is refused while the controller is uninitialised.
                Assert.Throws<ActivationException>(() => controller.GetMachineKey());
            }
            finally
            {
                File.Delete(resourceFile);
            }
        }

        [Fact]
        public void Uninitialised_controller_refuses_registration_and_finish()
        {
            var controller = new ActivationController();

            // Assert.Same compares by reference, so each ActivationErrorCode value must be a
            // single shared instance.
            Assert.Same(ActivationErrorCode.NotInitialized, Assert.Throws<ActivationException>(() => controller.Registration("password")).ErrorCode);
            Assert.Same(ActivationErrorCode.NotInitialized, Assert.Throws<ActivationException>(() => controller.Registration("key", "password")).ErrorCode);
            Assert.Throws<ActivationException>(() => controller.Registration());
            Assert.Throws<ActivationException>(() => controller.GetProtectInfomation());
            Assert.Throws<ActivationException>(() => controller.Finish());
            // Update, called when the dialog closes, does nothing.
            controller.Update();
        }

        [Fact]
        public void Missing_kit_files_are_argument_errors()
        {
            Assert.Throws<System.ArgumentNullException>(() => new ActivationController().Initialize(null));
            // One call leaves out FunctionFile and the other leaves out ResourceFile, so both must
            // be rejected before any file is opened.
            Assert.Throws<System.ArgumentException>(() => new ActivationController().Initialize(new LicenseResource { ResourceFile = "kit.dat" }));
            Assert.Throws<System.ArgumentException>(() => new ActivationController().Initialize(new LicenseResource { FunctionFile = "kit.dll" }));
        }

        [Fact]
        public void Missing_licence_file_is_reported_as_FailedToReadFile()
        {
            // A random name in the temporary folder that is never written, so the file is
            // certainly absent.
            var ex = Assert.Throws<ActivationException>(() => UserInformation.Read(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())));

            Assert.Same(ActivationErrorCode.FailedToReadFile, ex.ErrorCode);
        }
    }
}
