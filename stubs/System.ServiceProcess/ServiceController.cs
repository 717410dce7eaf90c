// Stands in for System.ServiceProcess.ServiceController and its enums (Mono's throws NotImplementedException).
// No service manager runs here: the services are those kept in the registry under
// HKLM\SYSTEM\CurrentControlSet\Services\<name> (DisplayName, ImagePath, Type), and a service's state is the
// DWORD value "Status" there (a ServiceControllerStatus number; Stopped when absent), which Stop changes.
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using Microsoft.Win32;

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
        Paused = 7,
    }


    public class ServiceController
    {
        private const string ServicesKey = @"SYSTEM\CurrentControlSet\Services";

        public ServiceController(string name)
        {
            if (string.IsNullOrEmpty(name)) throw new ArgumentException("Invalid service name", nameof(name));
            ServiceName = name;
        }

        public string ServiceName { get; }

        // the Win32 services (own or shared process) kept in the registry
        public static ServiceController[] GetServices()
        {
            using (RegistryKey services = Registry.LocalMachine.OpenSubKey(ServicesKey))
            {
                if (services == null) return new ServiceController[0];
                return services.GetSubKeyNames().Where(name =>
                {
                    using (RegistryKey key = services.OpenSubKey(name))
                    {
                        if (key == null) return false;
                        int? type = ToInt(key.GetValue("Type"));
                        return type == null ? key.GetValue("ImagePath") != null : (type.Value & 0x30) != 0;
                    }
                }).OrderBy(n => n, StringComparer.OrdinalIgnoreCase).Select(n => new ServiceController(n)).ToArray();
            }
        }

        private RegistryKey Open(bool writable)
        {
            RegistryKey key = Registry.LocalMachine.OpenSubKey(ServicesKey + "\\" + ServiceName, writable);
            if (key == null) throw new InvalidOperationException("Service " + ServiceName + " was not found on computer '.'.");
            return key;
        }

        private static int? ToInt(object v)
        {
            try { return v == null ? (int?)null : Convert.ToInt32(v, CultureInfo.InvariantCulture); } catch { return null; }
        }

        public string DisplayName
        {
            get { using (RegistryKey key = Open(false)) return key.GetValue("DisplayName") as string ?? ServiceName; }
        }

        public ServiceControllerStatus Status
        {
            // Reads the registry afresh on every get, whereas the real ServiceController caches
            // the status after the first read until Refresh is called.
            get { using (RegistryKey key = Open(false)) return StatusOf(key); }
        }

        private static ServiceControllerStatus StatusOf(RegistryKey key)
        {
            int status = ToInt(key.GetValue("Status")) ?? 1;
            return status >= 1 && status <= 7 ? (ServiceControllerStatus)status : ServiceControllerStatus.Stopped;
        }


        public void Stop()
        {
            using (RegistryKey key = Open(true))
            {
                if (StatusOf(key) == ServiceControllerStatus.Stopped)
                    throw new InvalidOperationException("Cannot stop " + ServiceName + " service on computer '.'.", new Win32Exception(1062));
                // Goes straight to Stopped, whereas the real Stop only sends the stop request and
                // returns, often while the service is still StopPending.
                key.SetValue("Status", (int)ServiceControllerStatus.Stopped, RegistryValueKind.DWord);
            }
        }

    }
}
