using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Xml.Linq;
using Xunit;

namespace CAESARInstaller.Tests
{
    /// <summary>
    /// Runs CAESARInstaller.exe under Mono as a user does, its typed input piped in, in a temporary
    /// folder that holds requiredFiles and its own registry folder. The stand-in installutil must be
    /// on the PATH (test.sh puts it there).
    /// </summary>
    public class InstallerTests : IDisposable
    {
        private static readonly string[] RequiredFiles =
            { "CAESAR.exe", "CAESAR.exe.config", "CAESAR.xml", "Encryptor.exe", "Encryptor.exe.config", "Encryptor.exe.manifest" };

        private readonly string folder = Path.Combine(Path.GetTempPath(), "CAESARInstaller.Tests." + Guid.NewGuid().ToString("N"));

        public InstallerTests()
        {
            Directory.CreateDirectory(Path.Combine(folder, "requiredFiles"));
            foreach (string file in RequiredFiles)
                File.WriteAllText(Path.Combine(folder, "requiredFiles", file), file);
        }

        public void Dispose()
        {
            Directory.Delete(folder, true);
        }

        [Fact]
        public void InstallWritesTheDefaultsCopiesTheFilesAndStartsTheService()
        {
            Run("1");
            Assert.Equal(
                "AutoEncrypt=0 Dir=C:\\CAESAR\\auto ErrorsInLastProcess=0 FirstRun=-1 LogErrors=0 LogProcess=0 Obfuscate=0 Processing=0 RecurseDirectories=-1",
                string.Join(" ", Values(@"software\caesarcrypt").Select(value => value.Key + "=" + value.Value)));
            Assert.True(Directory.Exists(Path.Combine(folder, "C:", "CAESAR", "auto")));
            foreach (string file in RequiredFiles)
                Assert.Equal(file, File.ReadAllText(Path.Combine(folder, "C:", "CAESAR", file)));
            Assert.Equal("Running", ServiceStatus());
        }

        [Fact]
        public void UninstallStopsTheServiceAndDeletesTheFolder()
        {
            Run("1");
            File.WriteAllText(Path.Combine(folder, "C:", "CAESAR", "auto", "left.txt"), "left");
            Run("2");
            Assert.Equal("Stopped", ServiceStatus());
            Assert.False(Directory.Exists(Path.Combine(folder, "C:", "CAESAR")));

            // A service that is already stopped is uninstalled all the same.
            Run("1");
            StopService();
            Run("2");
            Assert.False(Directory.Exists(Path.Combine(folder, "C:", "CAESAR")));
        }

        [Fact]
        public void ReinstallResetsTheDefaultsAndRestartsTheService()
        {
            Run("1");
            string values = ValuesFile(@"software\caesarcrypt");
            File.WriteAllText(values, File.ReadAllText(values).Replace("C:\\CAESAR\\auto", "/elsewhere"));
            Assert.Equal("/elsewhere", Values(@"software\caesarcrypt").Single(value => value.Key == "Dir").Value);
            string output = Run("3");
            Assert.Equal("C:\\CAESAR\\auto", Values(@"software\caesarcrypt").Single(value => value.Key == "Dir").Value);
            Assert.Equal("Running", ServiceStatus());
            Assert.Contains("Finished reinstalling.", output);

            // A service that is already stopped is reinstalled and started all the same.
            StopService();
            Assert.Contains("Finished reinstalling.", Run("3"));
            Assert.Equal("Running", ServiceStatus());
        }

        [Fact]
        public void AnUnknownEntryShowsTheMenuAgainAndZeroExits()
        {
            string output = Run("9\n0");
            Assert.Equal(2, Regex.Matches(output, "Select an option").Count);
            Assert.DoesNotContain("Writing Registry values", output);
        }

        /// <summary>Types the input, then Enter for the closing key press, and returns what was shown.</summary>
        private string Run(string input)
        {
            var start = new ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CAESARInstaller.exe"))
            {
                WorkingDirectory = folder,
                UseShellExecute = false,
                RedirectStandardInput = true,
                RedirectStandardOutput = true,
                RedirectStandardError = true,
            };
            start.EnvironmentVariables["MONO_IOMAP"] = "all";
            start.EnvironmentVariables["MONO_REGISTRY_PATH"] = Path.Combine(folder, "registry");
            using (Process installer = Process.Start(start))
            {
                // installutil's complaint about the test's small stand-in CAESAR.exe is not shown.
                installer.BeginErrorReadLine();
                installer.StandardInput.Write(input + "\n\n");
                installer.StandardInput.Close();
                string output = installer.StandardOutput.ReadToEnd();
                Assert.True(installer.WaitForExit(60000), "The installer did not exit.");
                Assert.Equal(0, installer.ExitCode);
                return output;
            }
        }

        /// <summary>The values of a HKEY_LOCAL_MACHINE key as Mono's registry keeps them on disk, by name.</summary>
        private System.Collections.Generic.IEnumerable<(string Key, string Value)> Values(string key)
        {
            return XDocument.Load(ValuesFile(key)).Root.Elements("value")
                .Select(value => ((string)value.Attribute("name"), value.Value))
                .OrderBy(value => value.Item1, StringComparer.Ordinal);
        }

        private void StopService()
        {
            string values = ValuesFile(@"system\currentcontrolset\services\caesarcrypt");
            File.WriteAllText(values, File.ReadAllText(values).Replace("Running", "Stopped"));
        }

        /// <summary>The file in which Mono's registry keeps the values of a HKEY_LOCAL_MACHINE key.</summary>
        private string ValuesFile(string key)
        {
            return Path.Combine(new[] { folder, "registry", "LocalMachine" }.Concat(key.Split('\\')).Concat(new[] { "values.xml" }).ToArray());
        }

        private string ServiceStatus()
        {
            return Values(@"system\currentcontrolset\services\caesarcrypt").Single(value => value.Key == "Status").Value;
        }
    }
}
