// Stands in for the WMI scripting objects that COM hands out for the "winmgmts:" moniker: SWbemServices (ExecQuery)
// and the objects of its results, whose properties the code reads late-bound by name (obj.Caption, CallByName).
// There is no COM: the program's GetObject("winmgmts:\\.\root\cimv2") makes SWbemServices through its ProgId, and
// the queries run on the WMI stand-in (ManagementObjectSearcher); an unknown class, query or property fails as WMI does.
using System.Collections;
using System.Dynamic;
using System.Runtime.InteropServices;

namespace System.Management.Scripting
{
    [ProgId("winmgmts")]
    public class SWbemServices
    {
        private readonly ManagementScope scope;

        public SWbemServices(string path) { scope = new ManagementScope(path); }

        public IEnumerable ExecQuery(string query)
        {
            foreach (ManagementBaseObject o in new ManagementObjectSearcher(scope, new ObjectQuery(query)).Get())
                yield return new SWbemObject(o);
        }
    }

    public class SWbemObject : DynamicObject
    {
        private readonly ManagementBaseObject wmiObject;

        internal SWbemObject(ManagementBaseObject wmiObject) { this.wmiObject = wmiObject; }

        public override bool TryGetMember(GetMemberBinder binder, out object result)
        {
            result = wmiObject[binder.Name];
            return true;
        }
    }
}
