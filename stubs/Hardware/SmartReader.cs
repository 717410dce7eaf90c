// Stands in for the disk engine's SMART reader (HDDObserver.Implementation.SmartReader, DetailedSmartInfo):
// the disks are those the Linux kernel lists in /sys/block (model, size, serial, firmware where present);
// SMART attributes and health come only from what the machine exposes: a "smartctl" on the PATH and the
// kernel's drive temperature sensor (hwmon of the disk). Nothing is written to any disk.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;

namespace HDDObserver.Implementation
{
    public class DetailedSmartInfo
    {
        public int ID { get; internal set; }
        public string Name { get; internal set; }
        public int Value { get; internal set; }
        // the raw value (clamped to Integer)
        public int MaxValue { get; internal set; }
        public int WorstValue { get; internal set; }
        public int Threshold { get; internal set; }
    }

    public class SmartReader
    {
        private readonly string root;
        private readonly string[] disks;
        private readonly Dictionary<int, List<DetailedSmartInfo>> attributes = new Dictionary<int, List<DetailedSmartInfo>>();
        private readonly Dictionary<int, bool?> passed = new Dictionary<int, bool?>();
        private int current = -1;

        public SmartReader() : this("/")
        {
        }

        // root: where /sys and /proc are looked up (another folder for a copy of them)
        public SmartReader(string root)
        {
            this.root = root;
            disks = MachineFiles.Disks(root);
        }

        public int DeviceCount
        {
            get { return disks.Length; }
        }

        public string HddName { get; private set; }
        public string Model { get; private set; }
        public string Capacity { get; private set; }
        public string Firmware { get; private set; }
        public string SerialNumber { get; private set; }
        public string TransferMode { get; private set; }
        public string DriveLettersStr { get; private set; }
        public string AtaAtapiVersion { get; private set; }
        public string BufferSize { get; private set; }
        public bool IsBufferSizeSupported { get; private set; }
        public string WorkTimeReadable { get; private set; }
        public string Features { get; private set; }
        public double Performance { get; private set; }
        public double Reliability { get; private set; }
        public double Temperature { get; private set; }

        public void Refresh(int device)
        {
            attributes.Remove(device);
            current = -1;
            Select(device);
        }

        public IEnumerable<DetailedSmartInfo> GetAttributes(int device)
        {
            Select(device);
            return attributes[device].ToArray();
        }

        // Performance and reliability 0..100 from the attributes (0 when the machine gives none), temperature in °C.
        public void ReadHealthStatus(int device)
        {
            Select(device);
            var list = attributes[device];
            Reliability = 0;
            Performance = 0;
            if (list.Count > 0)
            {
                Reliability = list.Where(a => a.Threshold > 0).Select(Margin).DefaultIfEmpty(100).Min();
                if (passed[device] == false) Reliability = 0;
                // read/seek error rates, throughput and seek time performance
                var perf = list.Where(a => a.ID == 1 || a.ID == 2 || a.ID == 7 || a.ID == 8).Select(Margin).ToList();
                Performance = perf.Count > 0 ? perf.Average() : Reliability;
            }
            Temperature = ReadTemperature(device, list);
        }

        // how far the normalized value stands above its threshold, in percent of the room it has
        private static double Margin(DetailedSmartInfo a)
        {
            int best = a.Value > 100 || a.WorstValue > 100 ? 253 : 100;
            double room = Math.Max(1, best - a.Threshold);
            return Math.Max(0, Math.Min(100, (a.Value - a.Threshold) * 100.0 / room));
        }

        private double ReadTemperature(int device, List<DetailedSmartInfo> list)
        {
            long? milli = MachineFiles.DiskMillidegrees(root, disks[device]);
            if (milli.HasValue) return milli.Value / 1000.0;
            var temp = list.FirstOrDefault(a => a.ID == 194) ?? list.FirstOrDefault(a => a.ID == 190);
            return temp != null ? temp.MaxValue & 0xFF : 0;
        }

        private void Select(int device)
        {
            if (device < 0 || device >= disks.Length) throw new ArgumentOutOfRangeException("device");
            if (!attributes.ContainsKey(device)) ReadAttributes(device);
            if (current == device) return;
            current = device;

            string name = disks[device];
            string block = Path.Combine(root, "sys/block", name);
            string dev = Path.Combine(block, "device");

            Model = First(Path.Combine(dev, "model"), Path.Combine(block, "model")) ?? "";
            string vendor = MachineFiles.Read(Path.Combine(dev, "vendor"));
            HddName = name + (Model.Length > 0 ? " " + Model : "");
            long sectors = MachineFiles.ReadLong(Path.Combine(block, "size")) ?? 0;
            Capacity = MachineFiles.Gigabytes(sectors * 512) + " GB";
            Firmware = First(Path.Combine(dev, "rev"), Path.Combine(dev, "firmware_rev")) ?? "";
            SerialNumber = First(Path.Combine(block, "serial"), Path.Combine(dev, "serial"), Path.Combine(dev, "wwid")) ?? "";
            TransferMode = Driver(dev) ?? vendor ?? "";

            var letters = new List<string>();
            var mounts = MachineFiles.Mounts(root);
            foreach (string part in new[] { name }.Concat(MachineFiles.Partitions(root, name)))
                letters.AddRange(MachineFiles.MountsOf(mounts, part).Select(m => m.Path));
            DriveLettersStr = string.Join(", ", letters.Distinct());

            AtaAtapiVersion = "";
            BufferSize = "";
            IsBufferSizeSupported = false;
            var hours = attributes[device].FirstOrDefault(a => a.ID == 9);
            WorkTimeReadable = hours != null ? hours.MaxValue.ToString(CultureInfo.InvariantCulture) : "";

            var features = new List<string>();
            string cache = MachineFiles.Read(Path.Combine(block, "cache_type")) ?? MachineFiles.Read(Path.Combine(block, "queue/write_cache"));
            if (!string.IsNullOrEmpty(cache)) features.Add(cache);
            if ((MachineFiles.ReadLong(Path.Combine(block, "queue/discard_max_bytes")) ?? 0) > 0) features.Add("discard");
            if (MachineFiles.Read(Path.Combine(block, "queue/rotational")) == "1") features.Add("rotational");
            if (MachineFiles.Read(Path.Combine(block, "removable")) == "1") features.Add("removable");
            Features = string.Join(", ", features);
        }

        private static string First(params string[] paths)
        {
            return paths.Select(MachineFiles.Read).FirstOrDefault(s => !string.IsNullOrEmpty(s));
        }

        private static string Driver(string dev)
        {
            string uevent = MachineFiles.Read(Path.Combine(dev, "uevent")) ?? "";
            var m = Regex.Match(uevent, @"^DRIVER=(.+)$", RegexOptions.Multiline);
            return m.Success ? m.Groups[1].Value.Trim() : null;
        }

        // The ATA attribute table of "smartctl -A -H /dev/<disk>" when smartctl is there; else none.
        private void ReadAttributes(int device)
        {
            var list = new List<DetailedSmartInfo>();
            bool? ok = null;
            string output = RunSmartctl("/dev/" + disks[device]);
            if (output != null)
            {
                var row = new Regex(@"^\s*(\d+)\s+(\S+)\s+0x[0-9a-fA-F]+\s+(\d+)\s+(\d+)\s+(\d+)\s+\S+\s+\S+\s+\S+\s+(\d+)");
                foreach (string line in output.Split('\n'))
                {
                    var m = row.Match(line);
                    if (m.Success)
                    {
                        long raw;
                        long.TryParse(m.Groups[6].Value, out raw);
                        list.Add(new DetailedSmartInfo
                        {
                            ID = int.Parse(m.Groups[1].Value),
                            Name = m.Groups[2].Value,
                            Value = int.Parse(m.Groups[3].Value),
                            WorstValue = int.Parse(m.Groups[4].Value),
                            Threshold = int.Parse(m.Groups[5].Value),
                            MaxValue = (int)Math.Min(int.MaxValue, raw),
                        });
                    }
                    if (line.Contains("overall-health")) ok = line.TrimEnd().EndsWith("PASSED");
                }
            }
            attributes[device] = list;
            passed[device] = ok;
        }

        private static string RunSmartctl(string device)
        {
            string tool = (Environment.GetEnvironmentVariable("PATH") ?? "").Split(':')
                .Select(p => Path.Combine(p, "smartctl")).FirstOrDefault(File.Exists);
            if (tool == null) return null;
            try
            {
                var info = new ProcessStartInfo(tool, "-A -H " + device)
                {
                    UseShellExecute = false,
                    RedirectStandardOutput = true,
                    RedirectStandardError = true,
                    CreateNoWindow = true,
                };
                using (var p = Process.Start(info))
                {
                    string text = p.StandardOutput.ReadToEnd();
                    p.WaitForExit(10000);
                    return text;
                }
            }
            catch (Exception)
            {
                return null;
            }
        }
    }
}
