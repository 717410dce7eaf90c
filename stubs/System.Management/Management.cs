// Stands in for the System.Management (WMI) classes that the code calls (Mono's throw NotImplementedException):
// ManagementScope, ManagementPath, ObjectGetOptions, InvokeMethodOptions, ObjectQuery, ManagementObjectSearcher,
// ManagementClass, ManagementObject, ManagementBaseObject, ManagementObjectCollection, ManagementException.
// Queries and classes are answered from this Linux machine by the providers in WmiClasses*.cs.
using System.Collections;
using System.Collections.Generic;
using System.Management.Providers;

namespace System.Management
{
    /// <summary>
    /// Answers WMI calls inside this process by looking up WmiClassProvider and running Wql.Run,
    /// with no WMI service behind them; this exception carries only a message, without the
    /// ErrorCode that System.Management's ManagementException reports.
    /// </summary>
    internal class ManagementException : SystemException
    {
        internal ManagementException(string message) : base(message) { }
    }

    public class ManagementScope
    {
        public ManagementScope(string path) { Path = new ManagementPath(path); }
        internal ManagementPath Path { get; }
        // "\\.\root\cimv2", "root\WMI", "" (default namespace) → "root\cimv2" / "root\WMI"
        internal string NamespaceName
        {
            get
            {
                string p = (Path.Path ?? "").Replace('/', '\\');
                if (p.StartsWith("\\\\")) { int i = p.IndexOf('\\', 2); p = i < 0 ? "" : p.Substring(i + 1); }
                int colon = p.IndexOf(':');
                if (colon >= 0) p = p.Substring(0, colon);
                return p.Trim('\\').Length == 0 ? "root\\cimv2" : p.Trim('\\');
            }
        }
    }

    public class ManagementPath
    {
        public ManagementPath(string path) { Path = path ?? ""; }
        internal string Path { get; }
        // the class part of "\\server\namespace:Class" or "Class" or "Class.Key=..."
        internal string ClassName
        {
            get
            {
                string p = Path;
                int colon = p.LastIndexOf(':');
                if (colon >= 0) p = p.Substring(colon + 1);
                else if (p.Contains("\\")) return "";
                int dot = p.IndexOf('.');
                return (dot >= 0 ? p.Substring(0, dot) : p).Trim();
            }
        }
    }

    /// <summary>
    /// Has none of the settings of System.Management's ObjectGetOptions, such as Timeout or
    /// UseAmendedQualifiers.
    /// </summary>
    public class ObjectGetOptions { }

    /// <summary>
    /// Has none of the settings of System.Management's InvokeMethodOptions, such as Timeout, and
    /// InvokeMethod ignores the options it is given.
    /// </summary>
    public class InvokeMethodOptions { }

    public class ObjectQuery
    {
        public ObjectQuery(string query) { QueryString = query ?? ""; }
        internal string QueryString { get; }
    }

    public class ManagementBaseObject
    {
        internal readonly string className;
        internal readonly Dictionary<string, object> properties;

        internal ManagementBaseObject(string className, IDictionary<string, object> values)
        {
            this.className = className;
            properties = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
            if (values != null)
                foreach (var kv in values) properties[kv.Key] = kv.Value;
        }

        // WMI property names are not case-sensitive; a name the class lacks fails as WMI does.
        public object this[string propertyName]
        {
            get
            {
                object value;
                if (propertyName == null || !properties.TryGetValue(propertyName, out value))
                    throw new ManagementException("Not found");
                return value;
            }
            set
            {
                if (propertyName == null || !properties.ContainsKey(propertyName))
                    throw new ManagementException("Not found");
                properties[propertyName] = value;
            }
        }

    }

    public class ManagementObject : ManagementBaseObject
    {
        internal ManagementObject(string className, IDictionary<string, object> values) : base(className, values) { }

        internal virtual WmiClassProvider Provider => WmiClassProvider.Find(className);

        // Out-parameters are written back into args (e.g. GetOwner: user, domain); returns ReturnValue.
        public object InvokeMethod(string methodName, object[] args)
        {
            WmiClassProvider provider = Provider;
            string[] parameters = provider.MethodParameters(methodName);
            var inParams = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
            int n = 0;
            foreach (string p in parameters)
                if (!p.StartsWith("out:")) inParams[p] = args != null && n < args.Length ? args[n++] : null;
            var outParams = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
            object result = provider.Invoke(this, methodName, inParams, outParams);
            foreach (string p in parameters)
                if (p.StartsWith("out:") && args != null && n < args.Length) args[n++] = outParams.TryGetValue(p.Substring(4), out object v) ? v : null;
            return result;
        }

        public ManagementBaseObject InvokeMethod(string methodName, ManagementBaseObject inParameters, InvokeMethodOptions options)
        {
            WmiClassProvider provider = Provider;
            string[] parameters = provider.MethodParameters(methodName);
            var inParams = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
            foreach (string p in parameters)
                if (!p.StartsWith("out:")) inParams[p] = inParameters != null && inParameters.properties.TryGetValue(p, out object v) ? v : null;
            var outParams = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
            object result = provider.Invoke(this, methodName, inParams, outParams);
            outParams["ReturnValue"] = result;
            return new ManagementBaseObject("__PARAMETERS", outParams);
        }

        public ManagementBaseObject GetMethodParameters(string methodName)
        {
            string[] parameters = Provider.MethodParameters(methodName);
            var values = new Dictionary<string, object>();
            foreach (string p in parameters) if (!p.StartsWith("out:")) values[p] = null;
            return new ManagementBaseObject("__PARAMETERS", values);
        }
    }

    public class ManagementClass : ManagementObject
    {
        private readonly ManagementScope scope;
        private readonly ManagementPath path;

        public ManagementClass(string path) : this(new ManagementScope(path != null && path.Contains(":") ? path.Substring(0, path.LastIndexOf(':')) : null), new ManagementPath(path), null) { }

        /// <summary>
        /// options is ignored here, while System.Management applies its settings, such as Timeout,
        /// when it binds the class.
        /// </summary>
        public ManagementClass(ManagementScope scope, ManagementPath path, ObjectGetOptions options) : base(path?.ClassName ?? "", null)
        {
            this.scope = scope ?? new ManagementScope(null);
            this.path = path ?? new ManagementPath(null);
        }

        internal override WmiClassProvider Provider
        {
            get
            {
                var provider = WmiClassProvider.Find(scope.NamespaceName, path.ClassName);
                if (provider == null) throw new ManagementException("Not found");
                return provider;
            }
        }

        // Like WMI, an unknown class fails when the collection is enumerated.
        public ManagementObjectCollection GetInstances() => new ManagementObjectCollection(() => Provider.GetInstances(null));
    }

    /// <summary>
    /// Offers only enumeration: System.Management's collection also implements ICollection and
    /// IDisposable, with Count, CopyTo and Dispose, which callers cannot use here.
    /// </summary>
    public class ManagementObjectCollection : IEnumerable
    {
        private readonly Func<List<ManagementObject>> run;
        private List<ManagementObject> items;

        internal ManagementObjectCollection(Func<List<ManagementObject>> run) { this.run = run; }

        private List<ManagementObject> Items => items ?? (items = run());

        public IEnumerator GetEnumerator() => Items.GetEnumerator();
    }

    public class ManagementObjectSearcher
    {
        private readonly ManagementScope Scope;
        private readonly ObjectQuery Query;

        public ManagementObjectSearcher(string queryString) : this(null, new ObjectQuery(queryString)) { }
        public ManagementObjectSearcher(ManagementScope scope, ObjectQuery query)
        {
            Scope = scope ?? new ManagementScope(null);
            Query = query ?? new ObjectQuery(null);
        }

        // A blank, malformed or unknown query fails when the result is enumerated, as WMI does.
        public ManagementObjectCollection Get()
        {
            string ns = Scope.NamespaceName;
            string text = Query.QueryString;
            return new ManagementObjectCollection(() => Wql.Run(ns, text));
        }
    }
}
