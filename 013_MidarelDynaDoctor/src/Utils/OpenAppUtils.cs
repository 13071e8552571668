using System;

namespace Midarel.DynaDoctor.Utils
{
    internal static class OpenAppUtils
    {
        internal static string GetOsInformations()
        {
            // The OS name and version with its bitness, e.g. "Microsoft Windows NT 10.0.19045.0 (64bit)".
            return $"{Environment.OSVersion} ({(Environment.Is64BitOperatingSystem ? 64 : 32)}bit)";
        }
    }
}
