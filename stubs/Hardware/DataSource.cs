// Stands in for the sensor engine's data controller (DataSource and what it returns: SensorGroup, SensorItem,
// SensorFlags, Observation, SampleSet): the temperature and fan sensors that the Linux kernel lists
// (/sys/class/hwmon: one group per chip; /sys/class/thermal: one group of the thermal zones), read at start,
// by LoadData and then every two seconds on a timer that raises the change event. Observations are the
// kernel's thermal zones with their trip points; a SampleSet is one disk of /sys/block with the machine's fans,
// the disk's temperature and its partitions. Reads only.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;

public enum SensorFlags
{
    TemperatureInCelsius,
    TemperatureInKelvin,
    TemperatureInFahrenheit,
    Rpm,
    Volts,
    Watts,
    Percents,
    Kilowatts,
    Amperes,
    WattHours,
    Millivolts,
    MbPerSecond,
}

public class SensorItem
{
    private readonly string name;
    private readonly bool fan;
    private readonly Func<bool> fahrenheit;
    internal readonly string File;
    private float min, max, current;
    private bool read;

    internal SensorItem(string name, string file, bool fan, Func<bool> fahrenheit)
    {
        this.name = name;
        File = file;
        this.fan = fan;
        this.fahrenheit = fahrenheit;
    }

    // temperatures in °C (read from millidegrees), fans in RPM
    internal void Update()
    {
        long? raw = MachineFiles.ReadLong(File);
        if (!raw.HasValue) return;
        current = fan ? raw.Value : raw.Value / 1000f;
        min = read ? Math.Min(min, current) : current;
        max = read ? Math.Max(max, current) : current;
        read = true;
    }

    public string a() { return name; }
    public float e() { return min; }
    public float f() { return max; }
    public float g() { return current; }

    // a temperature is given in °C; with the °F setting on it is flagged to be shown in °F too
    public SensorFlags h()
    {
        if (fan) return SensorFlags.Rpm;
        return fahrenheit() ? SensorFlags.TemperatureInFahrenheit : SensorFlags.TemperatureInCelsius;
    }
}

public class SensorGroup
{
    private readonly string title;
    private readonly SensorItem[] items;

    internal SensorGroup(string title, SensorItem[] items)
    {
        this.title = title;
        this.items = items;
    }

    public string a() { return title; }
    public SensorItem[] e() { return items; }
}

public class Observation
{
    public class ObservationItem
    {
        private readonly string text;
        internal ObservationItem(string text) { this.text = text; }
        public string a() { return text; }
    }

    internal string Type, Zone, Policy, Mode, Policies, Passed;
    internal float Temperature;
    internal ObservationItem[] Trips;
    internal float[] TripTemperatures;
    internal int PassedIndex = -1;

    public string a() { return Type; }
    public string b() { return Zone; }
    public string c() { return Policy; }
    public float d() { return Temperature; }
    public string e() { return Passed; }
    public int f() { return Trips.Length; }
    public ObservationItem[] g() { return Trips; }
    public int h() { return PassedIndex; }
    public float i() { return Trip(0); }
    public float j() { return Trip(1); }
    public float k() { return Trip(2); }
    // no time of the last trip is kept by the kernel
    public int l() { return -1; }
    public int m() { return (int)Math.Round(Temperature); }
    public string n() { return Mode; }
    public string o() { return Policies; }

    private float Trip(int index)
    {
        return index < TripTemperatures.Length ? TripTemperatures[index] : 0f;
    }
}

public class SampleSet
{
    public class RotorSensor
    {
        internal float Current, Max, Target;
        public float CurrentTemperature() { return Current; }
        public float MTemperature() { return Max; }
        public float TTemperature() { return Target; }
    }

    public class Rotor
    {
        internal float Rpm;
        internal RotorSensor Temperature;
        public float GetTemp() { return Rpm; }
        public RotorSensor Sensor() { return Temperature; }
    }

    // one partition of the disk: size and used space in GB, file system, mount point, type
    public class Partition
    {
        internal string Size, FileSystem, MountPoint, Used, Free;
        internal int Type;
        public string a() { return Size; }
        public string b() { return FileSystem; }
        public string c() { return MountPoint; }
        public string d() { return Used; }
        public string e() { return Free; }
        // 0 mounted, 1 not mounted
        public int f() { return Type; }
    }

    // one partition as its name and its share of used space
    public class Volume
    {
        internal string Name, Usage;
        public string b() { return Name; }
        public string c() { return Usage; }
    }

    internal Rotor[] RotorList;
    internal int DiskTemperature;
    internal Partition[] AllPartitions;
    internal Volume[] Volumes;

    public Rotor[] Rotors() { return RotorList; }
    public int GetTemp() { return DiskTemperature; }
    public Partition[] t() { return AllPartitions; }
    public Volume[] p() { return Volumes; }
}

public class DataSource
{
    public readonly object j = new object();

    private readonly string root;
    private readonly Func<bool> fahrenheit;
    private readonly SensorGroup[] groups;
    private readonly string[] zones;
    private readonly string[] disks;
    private Timer timer;
    private int busy;
    private event EventHandler Changed;

    // fahrenheit: whether the °F setting is on (read at each call)
    public DataSource(Func<bool> fahrenheit) : this("/", fahrenheit)
    {
    }

    // root: where /sys and /proc are looked up (another folder for a copy of them)
    public DataSource(string root, Func<bool> fahrenheit)
    {
        this.root = root;
        this.fahrenheit = fahrenheit ?? (() => false);
        zones = MachineFiles.Dirs(Path.Combine(root, "sys/class/thermal"), "thermal_zone*");
        disks = MachineFiles.Disks(root);
        groups = FindGroups().ToArray();
        Read();
    }

    public SensorGroup[] f
    {
        get { return groups; }
    }

    public int ObservationCount
    {
        get { return zones.Length; }
    }

    // adds a handler of the change event (raised on the timer's thread)
    public void a(EventHandler handler)
    {
        Changed += handler;
    }

    public SampleSet a(int device)
    {
        return ReadSampleSet(disks[device]);
    }

    public Observation e(int index)
    {
        return ReadZone(zones[index]);
    }

    public void LoadData()
    {
        Tick(null);
        if (timer == null) timer = new Timer(Tick, null, 2000, 2000);
    }

    private void Tick(object state)
    {
        if (Interlocked.Exchange(ref busy, 1) == 1) return;
        try
        {
            Read();
            var handler = Changed;
            if (handler != null) handler(this, EventArgs.Empty);
        }
        finally
        {
            busy = 0;
        }
    }

    private void Read()
    {
        lock (j)
        {
            foreach (var group in groups)
                foreach (var item in group.e())
                    item.Update();
        }
    }

    private IEnumerable<SensorGroup> FindGroups()
    {
        foreach (string chip in MachineFiles.Dirs(Path.Combine(root, "sys/class/hwmon"), "hwmon*"))
        {
            string name = MachineFiles.Read(Path.Combine(chip, "name")) ?? Path.GetFileName(chip);
            var items = MachineFiles.Files(chip, "temp*_input").Select(p => new SensorItem(Label(p), p, false, fahrenheit))
                .Concat(MachineFiles.Files(chip, "fan*_input").Select(p => new SensorItem(Label(p), p, true, fahrenheit)))
                .ToArray();
            if (items.Length > 0) yield return new SensorGroup(name, items);
        }
        var zoneItems = zones.Select(z => new SensorItem(MachineFiles.Read(Path.Combine(z, "type")) ?? Path.GetFileName(z),
            Path.Combine(z, "temp"), false, fahrenheit)).ToArray();
        if (zoneItems.Length > 0) yield return new SensorGroup("thermal", zoneItems);
    }

    // temp1_input -> the text of temp1_label, else "temp1"
    private static string Label(string input)
    {
        string stem = input.Substring(0, input.Length - "_input".Length);
        return MachineFiles.Read(stem + "_label") ?? Path.GetFileName(stem);
    }

    private Observation ReadZone(string zone)
    {
        var trips = MachineFiles.Files(zone, "trip_point_*_temp");
        long temp = MachineFiles.ReadLong(Path.Combine(zone, "temp")) ?? 0;
        var o = new Observation
        {
            Type = MachineFiles.Read(Path.Combine(zone, "type")) ?? "",
            Zone = Path.GetFileName(zone),
            Policy = MachineFiles.Read(Path.Combine(zone, "policy")) ?? "",
            Mode = MachineFiles.Read(Path.Combine(zone, "mode")) ?? "",
            Policies = MachineFiles.Read(Path.Combine(zone, "available_policies")) ?? "",
            Temperature = temp / 1000f,
            Passed = "",
        };
        var items = new List<Observation.ObservationItem>();
        var temps = new List<float>();
        foreach (string t in trips)
        {
            string type = MachineFiles.Read(t.Substring(0, t.Length - "_temp".Length) + "_type") ?? "";
            float value = (MachineFiles.ReadLong(t) ?? 0) / 1000f;
            if (value > 0 && o.Temperature >= value && (o.PassedIndex < 0 || value >= temps[o.PassedIndex]))
            {
                o.PassedIndex = items.Count;
                o.Passed = type;
            }
            items.Add(new Observation.ObservationItem(type));
            temps.Add(value);
        }
        o.Trips = items.ToArray();
        o.TripTemperatures = temps.ToArray();
        return o;
    }

    private SampleSet ReadSampleSet(string disk)
    {
        var set = new SampleSet();
        var rotors = new List<SampleSet.Rotor>();
        foreach (var group in groups)
        {
            var fans = group.e().Where(i => i.h() == SensorFlags.Rpm).ToList();
            // the group's temperature and its limits, read once for all its fans (not at all without fans)
            var temp = fans.Count > 0 ? group.e().FirstOrDefault(i => i.h() != SensorFlags.Rpm) : null;
            long? crit = null, max = null;
            if (temp != null)
            {
                string stem = temp.File.Substring(0, temp.File.Length - "_input".Length);
                crit = MachineFiles.ReadLong(stem + "_crit");
                max = MachineFiles.ReadLong(stem + "_max");
            }
            foreach (var fan in fans)
            {
                var rotor = new SampleSet.Rotor { Rpm = fan.g() };
                if (temp != null)
                {
                    rotor.Temperature = new SampleSet.RotorSensor
                    {
                        Current = temp.g(),
                        Max = (crit ?? max ?? 0) / 1000f,
                        Target = (crit.HasValue ? max ?? 0 : 0) / 1000f,
                    };
                }
                rotors.Add(rotor);
            }
        }
        set.RotorList = rotors.ToArray();

        set.DiskTemperature = (int)((MachineFiles.DiskMillidegrees(root, disk) ?? 0) / 1000);

        var parts = MachineFiles.Partitions(root, disk);
        if (parts.Length == 0) parts = new[] { disk };
        var mounts = MachineFiles.Mounts(root);
        var all = new List<SampleSet.Partition>();
        var volumes = new List<SampleSet.Volume>();
        foreach (string part in parts)
        {
            string sysPath = part == disk ? Path.Combine(root, "sys/block", disk) : Path.Combine(root, "sys/block", disk, part);
            long bytes = (MachineFiles.ReadLong(Path.Combine(sysPath, "size")) ?? 0) * 512;
            var mount = MachineFiles.MountsOf(mounts, part).FirstOrDefault();
            var partition = new SampleSet.Partition
            {
                Size = MachineFiles.Gigabytes(bytes),
                FileSystem = mount.FileSystem ?? "",
                MountPoint = mount.Path ?? "",
                Used = "",
                Free = "",
                Type = mount.Path != null ? 0 : 1,
            };
            var volume = new SampleSet.Volume { Name = part, Usage = "" };
            long block, total, free;
            if (mount.Path != null && MachineFiles.Space(mount.Path, out block, out total, out free) && total > 0)
            {
                partition.Used = MachineFiles.Gigabytes(total - free);
                partition.Free = MachineFiles.Gigabytes(free);
                volume.Usage = ((total - free) * 100 / total) + " %";
            }
            all.Add(partition);
            volumes.Add(volume);
        }
        set.AllPartitions = all.ToArray();
        set.Volumes = volumes.ToArray();
        return set;
    }
}
