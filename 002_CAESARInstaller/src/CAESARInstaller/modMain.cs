/*
 * Interactive console installer that reads one menu choice and runs an install, uninstall or
 * reinstall. Each is a fixed sequence of registry defaults, file copies, a desktop shortcut,
 * installutil runs, and starting or stopping the CAESARCrypt service. Every path is built from
 * installDir. The steps depend on order: files are copied before installutil registers the
 * executable, and the service is stopped before it is unregistered or its folder is deleted.
 */
using CAESARInstaller.My;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;
using System;
using System.Runtime.InteropServices;
using System.ServiceProcess;

namespace CAESARInstaller
{
    [StandardModule]
    internal sealed class modMain
    {
        /// <summary>
        /// Every copied file, the shortcut target and the installutil argument are built from this
        /// folder.
        /// </summary>
        private static string installDir = "C:\\CAESAR";

        /// <summary>
        /// Static initializers run in order, so this is "C:\CAESAR\auto". The folder is created at
        /// install and also written as the Dir registry default.
        /// </summary>
        private static string autoEncryptDefault = installDir + "\\auto";

        /// <summary>
        /// installutil is started by name below, and lies in the framework's own folder, which the
        /// PATH of a normal machine does not name; so that folder is put on this process's PATH.
        /// </summary>
        static modMain()
        {
            Environment.SetEnvironmentVariable("PATH", RuntimeEnvironment.GetRuntimeDirectory() + System.IO.Path.PathSeparator + Environment.GetEnvironmentVariable("PATH"));
        }

        [STAThread]
        public static void Main()
        {
            Console.Clear();
            Console.WriteLine("Welcome to the CAESAR Installer.");
            Console.WriteLine("Select an option by entering a number:\r\n\r\n0 = Exit\r\n1 = Install CAESAR\r\n2 = Uninstall CAESAR\r\n3 = Reinstall CAESAR");
            string choice = Console.ReadLine();
            if (choice == "0")
            {
                // EndApp ends the process here, so the ReadKey below is not reached.
                ProjectData.EndApp();
            }
            else if (choice == "1")
            {
                Install();
            }
            else if (choice == "2")
            {
                Uninstall();
            }
            else if (choice == "3")
            {
                Reinstall();
            }
            else
            {
                // Other input re-runs Main recursively. When the inner call returns, this call
                // also reaches ReadKey, so each bad entry adds one more key wait before exit.
                Main();
            }
            // Keeps the console open after an action; any key ends it, although the messages ask
            // for Enter.
            Console.ReadKey();
        }

        private static void Install()
        {
            Console.WriteLine("\r\nWriting Registry values...");
            // The registry defaults are written under HKLM, which generally requires running the
            // installer elevated.
            WriteDefaultRegistryValues();
            Console.WriteLine("Done.\r\n");
            Console.WriteLine("Copying files...");
            MyProject.Computer.FileSystem.CreateDirectory(installDir);
            MyProject.Computer.FileSystem.CreateDirectory(autoEncryptDefault);
            // CopyFile without the overwrite flag throws if a destination file exists, so Install
            // over an existing install fails here. Reinstall does not copy files.
            CopyProgramFiles();
            Console.WriteLine("Done.\r\n");
            Console.WriteLine("Creating shortcuts...");
            CreateShortCut(MyProject.Computer.FileSystem.SpecialDirectories.Desktop + "\\CAESAR.lnk", "CAESAR");
            Console.WriteLine("Done.\r\n");
            Console.WriteLine("Installing 'CAESAR Encryption Service'...");
            // Wait is true with an infinite timeout, so this blocks until installutil exits and
            // the service is registered before Start runs.
            Interaction.Shell("installutil " + installDir + "\\CAESAR.exe", AppWinStyle.NormalNoFocus, true, -1);
            Console.WriteLine("Done.\r\n");
            Console.WriteLine("Starting 'CAESAR Encryption Service'...");
            ServiceController serviceController = new ServiceController("CAESARCrypt");
            // Start only requests the start and returns without waiting for the Running state.
            serviceController.Start();
            serviceController.Close();
            Console.WriteLine("Done.\r\nFinished installing. Press [Enter] to exit.");
        }

        private static void Uninstall()
        {
            Console.WriteLine("Stopping 'CAESAR Encryption Service'");
            ServiceController serviceController = new ServiceController("CAESARCrypt");
            // The service is stopped, and waited for, before installutil /u and the folder delete so
            // its executable is not locked.
            StopService(serviceController);
            serviceController.Close();
            Console.WriteLine("Done.\r\n");
            Console.WriteLine("Uninstalling 'CAESAR Encryption Service'");
            Interaction.Shell("installutil /u " + installDir + "\\CAESAR.exe", AppWinStyle.NormalNoFocus, true, -1);
            Console.WriteLine("Removing files...");
            // DeleteAllContents also removes the auto folder and anything in it. The HKLM values
            // written at install are left in place.
            MyProject.Computer.FileSystem.DeleteDirectory(installDir + "\\", Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents);
            Console.WriteLine("Done.\r\n");
            Console.WriteLine("Done.\r\nFinished uninstalling. Press [Enter] to exit.");
        }

        private static void Reinstall()
        {
            Console.WriteLine("Stopping 'CAESAR Encryption Service'");
            ServiceController serviceController = new ServiceController("CAESARCrypt");
            // Unlike Uninstall, this controller stays open and is reused for Start after the
            // service is registered again.
            StopService(serviceController);
            Console.WriteLine("Done.\r\n");
            Console.WriteLine("\r\nResetting Registry values...");
            // Resets every setting to its default, discarding the current values.
            WriteDefaultRegistryValues();
            Console.WriteLine("Done.\r\n");
            Console.WriteLine("Reinstalling 'CAESAR Encryption Service'");
            // Unregisters and re-registers the executable already in installDir; no files are
            // copied again.
            Interaction.Shell("installutil /u " + installDir + "\\CAESAR.exe", AppWinStyle.NormalNoFocus, true, -1);
            Interaction.Shell("installutil " + installDir + "\\CAESAR.exe", AppWinStyle.NormalNoFocus, true, -1);
            Console.WriteLine("Done.\r\n");
            Console.WriteLine("Restarting 'CAESAR Encryption Service'...");
            serviceController.Start();
            serviceController.Close();
            Console.WriteLine("Done.\r\nFinished reinstalling. Press [Enter] to exit.");
        }

        private static void StopService(ServiceController serviceController)
        {
            try
            {
                serviceController.Stop();
                // With no timeout, this waits as long as the service takes to reach Stopped.
                serviceController.WaitForStatus(ServiceControllerStatus.Stopped);
            }
            catch (InvalidOperationException)
            {
                // Stop throws when the service is already stopped or not installed: there is nothing
                // to stop.
            }
        }

        private static void CopyProgramFiles()
        {
            // Source paths are relative to the current directory, so the installer must be run
            // from the folder that contains requiredFiles.
            MyProject.Computer.FileSystem.CopyFile("requiredFiles\\CAESAR.exe", installDir + "\\CAESAR.exe");
            MyProject.Computer.FileSystem.CopyFile("requiredFiles\\CAESAR.exe.config", installDir + "\\CAESAR.exe.config");
            MyProject.Computer.FileSystem.CopyFile("requiredFiles\\CAESAR.xml", installDir + "\\CAESAR.xml");
            MyProject.Computer.FileSystem.CopyFile("requiredFiles\\Encryptor.exe", installDir + "\\Encryptor.exe");
            MyProject.Computer.FileSystem.CopyFile("requiredFiles\\Encryptor.exe.config", installDir + "\\Encryptor.exe.config");
            MyProject.Computer.FileSystem.CopyFile("requiredFiles\\Encryptor.exe.manifest", installDir + "\\Encryptor.exe.manifest");
        }

        private static void CreateShortCut(string FileName, string Title)
        {
            try
            {
                Guid clsid = new Guid("72C24DD5-D70A-438B-8A42-98424B88AFB8");
                // The shell COM object is created from its class id at run time and cast to the
                // interop interfaces.
                IWshRuntimeLibrary.WshShell wshShell = (IWshRuntimeLibrary.WshShell)Activator.CreateInstance(Marshal.GetTypeFromCLSID(clsid));
                IWshRuntimeLibrary.IWshShortcut shortcut = (IWshRuntimeLibrary.IWshShortcut)wshShell.CreateShortcut(FileName);
                shortcut.TargetPath = installDir + "\\Encryptor.exe";
                shortcut.WindowStyle = 1;
                shortcut.Description = Title;
                shortcut.WorkingDirectory = installDir;
                // The text after the comma is the icon index within the executable; 0 picks its
                // first icon.
                shortcut.IconLocation = installDir + "\\Encryptor.exe, 0";
                shortcut.Arguments = string.Empty;
                // Save writes the .lnk file at FileName; Title is used only as the shortcut's
                // description.
                shortcut.Save();
            }
            catch (Exception)
            {
                // Any failure is ignored, so a missing shortcut never stops the install.
            }
        }

        private static void WriteDefaultRegistryValues()
        {
            // CreateSubKey opens the key if it already exists, so a later call overwrites the same
            // values.
            RegistryKey registryKey = MyProject.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\\CAESARCrypt");
            registryKey.SetValue("LogProcess", 0, RegistryValueKind.DWord);
            registryKey.SetValue("AutoEncrypt", 0, RegistryValueKind.DWord);
            // The flags here are 0 or -1; -1 is stored as the DWORD 0xFFFFFFFF.
            registryKey.SetValue("RecurseDirectories", -1, RegistryValueKind.DWord);
            registryKey.SetValue("LogErrors", 0, RegistryValueKind.DWord);
            registryKey.SetValue("Obfuscate", 0, RegistryValueKind.DWord);
            registryKey.SetValue("ErrorsInLastProcess", 0, RegistryValueKind.DWord);
            registryKey.SetValue("Processing", 0, RegistryValueKind.DWord);
            registryKey.SetValue("Dir", autoEncryptDefault, RegistryValueKind.String);
            registryKey.SetValue("FirstRun", -1, RegistryValueKind.DWord);
            registryKey.Close();
        }
    }
}
