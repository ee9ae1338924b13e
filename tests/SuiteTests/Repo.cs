using System;
using System.IO;

namespace SuiteTests
{
    /// <summary>Paths the tests share: the shipped instance files, and the C:\Temp folder that the
    /// components write to (under MONO_IOMAP=all, a folder below the working folder).</summary>
    static class Repo
    {
        public static string Instance(string name)
        {
            string dir = AppDomain.CurrentDomain.BaseDirectory;
            while (!File.Exists(Path.Combine(dir, "EnterpriseIntegration.slnx")))
                dir = Path.GetDirectoryName(dir.TrimEnd(Path.DirectorySeparatorChar));
            return Path.Combine(dir, "eProcurementSample", "Instances", name);
        }

        public static string Temp(string name)
        {
            Directory.CreateDirectory("c:/Temp");
            Directory.CreateDirectory("C:/Temp");
            return @"C:\Temp\" + name;
        }
    }
}
