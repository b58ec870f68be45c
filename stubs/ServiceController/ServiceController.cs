// Stand-in for the Windows service control manager behind System.ServiceProcess.ServiceController,
// which Mono does not implement off Windows. It keeps each service's state in the registry, as
// Windows does: HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\NAME, value Status (Stopped or
// Running), and LastCommand for the last custom command delivered. Only the members that Encryptor
// and the installer call are here.
using Microsoft.Win32;
using System.Threading;

namespace System.ServiceProcess
{
    public enum ServiceControllerStatus
    {
        Stopped = 1,
        StartPending = 2,
        StopPending = 3,
        Running = 4,
        ContinuePending = 5,
        PausePending = 6,
        Paused = 7
    }

    public class ServiceController : ComponentModel.Component
    {
        private static readonly TimeSpan WaitLimit = TimeSpan.FromSeconds(30);
        private readonly string serviceName;

        public ServiceController(string name)
        {
            serviceName = name;
        }

        public void Start()
        {
            if (Status() == ServiceControllerStatus.Running)
                throw new InvalidOperationException("Cannot start service " + serviceName + ": it is already running.");
            SetStatus(ServiceControllerStatus.Running);
        }

        public void Stop()
        {
            RequireRunning("stop");
            SetStatus(ServiceControllerStatus.Stopped);
        }

        public void ExecuteCommand(int command)
        {
            RequireRunning("control");
            using (RegistryKey key = ServiceKey())
                key.SetValue("LastCommand", command, RegistryValueKind.DWord);
        }

        // Holds no handle, so only disposes the component.
        public void Close()
        {
            Dispose();
        }

        public void WaitForStatus(ServiceControllerStatus desiredStatus)
        {
            DateTime deadline = DateTime.UtcNow + WaitLimit;
            while (Status() != desiredStatus)
            {
                if (DateTime.UtcNow > deadline)
                    throw new TimeoutException("Service " + serviceName + " did not reach " + desiredStatus + ".");
                Thread.Sleep(100);
            }
        }

        private void RequireRunning(string action)
        {
            if (Status() != ServiceControllerStatus.Running)
                throw new InvalidOperationException("Cannot " + action + " service " + serviceName + ": it is not running.");
        }

        private ServiceControllerStatus Status()
        {
            using (RegistryKey key = ServiceKey())
                return (ServiceControllerStatus)Enum.Parse(typeof(ServiceControllerStatus), (string)key.GetValue("Status", "Stopped"));
        }

        private void SetStatus(ServiceControllerStatus status)
        {
            using (RegistryKey key = ServiceKey())
                key.SetValue("Status", status.ToString(), RegistryValueKind.String);
        }

        private RegistryKey ServiceKey()
        {
            return Registry.LocalMachine.CreateSubKey(@"SYSTEM\CurrentControlSet\Services\" + serviceName);
        }
    }
}
