// Stands in for the defrag engine (HDDObserver.Implementation.DF.DefragWrapper, DefragData, DefragItem):
// "analyze" (mode 0) and "defragment" (mode 2) walk the files of the volume path they are given (staying on
// that file system) and report them through the On* callbacks. Cluster ranges are where the file system
// keeps each file (Linux FIEMAP, read-only); a file whose place the file system can't tell is counted, not
// drawn. "Defragment" reports the moves it would make to bring each fragmented file together; nothing
// is moved or written. Stop ends the walk.
// Cluster states given to OnDrawCluster: 1 file in one piece, 2 folder, 3 not movable (shared/encoded),
// 4 fragmented file, 5 fragmented file after its moves, 6 file being processed.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Threading;

namespace HDDObserver.Implementation.DF
{
    // A progress snapshot of the running pass.
    public class DefragData
    {
        // 1 analyzing, 2 defragmenting
        public int Phase;
        // 0..100: bytes walked against the bytes in use on the volume
        public int Progress;
        public long FragmentedFiles;
    }

    public class DefragItem
    {
        internal DefragItem(string path)
        {
            Path = path;
        }

        public string Path { get; private set; }
    }

    public class DefragWrapper
    {
        private volatile bool stopping;
        private readonly ManualResetEvent idle = new ManualResetEvent(true);

        public bool ShowDebugMessages { get; set; }
        public int ShowDebugLevel { get; set; }

        // clusters of the volume of the running (or last) pass
        public uint ClustersCount { get; private set; }

        protected virtual void OnClearScreen(string message, object[] list) { }
        protected virtual void OnShowStatus(DefragData data) { }
        protected virtual void OnShowDebug(int level, DefragItem item, string message, object[] list) { }
        protected virtual void OnDrawCluster(ulong clusterStart, ulong clusterEnd, int color) { }
        protected virtual void OnShowAnalyze(DefragData data, DefragItem item) { }
        protected virtual void OnShowMove(string item, ulong clusters, ulong fromLocation, ulong toLocation, ulong fromVcn) { }

        // Runs one pass over the volume holding path; returns when done or stopped.
        public void Start(string path, int mode, int percent, double weight)
        {
            stopping = false;
            idle.Reset();
            try
            {
                Run(path, mode == 2);
            }
            finally
            {
                idle.Set();
            }
        }

        public void Stop(bool blocking)
        {
            stopping = true;
            if (blocking) idle.WaitOne();
        }

        private ulong pendingStart, pendingEnd;
        private int pendingColor = -1;
        private long walked, inUse;
        private DateTime lastStatus;

        private void Run(string path, bool defragment)
        {
            long blockSize, total, free;
            if (!MachineFiles.Space(path, out blockSize, out total, out free) || blockSize <= 0)
            {
                blockSize = 4096;
                total = free = 0;
            }
            ClustersCount = (uint)Math.Min(uint.MaxValue, total / blockSize);
            inUse = Math.Max(1, total - free);
            walked = 0;
            pendingColor = -1;
            var data = new DefragData { Phase = defragment ? 2 : 1 };
            OnClearScreen(path, new object[0]);
            OnShowStatus(data);

            // other file systems mounted below path are not part of this volume
            string top = Path.GetFullPath(path).TrimEnd('/');
            var otherMounts = new HashSet<string>(MachineFiles.Mounts("/").Select(m => m.Path.TrimEnd('/'))
                .Where(m => m != top && m.StartsWith(top + "/")));

            IntPtr buffer = Marshal.AllocHGlobal(Fiemap.BufferSize);
            try
            {
                var folders = new Stack<string>();
                folders.Push(Path.GetFullPath(path));
                while (folders.Count > 0 && !stopping)
                {
                    string folder = folders.Pop();
                    Report(buffer, folder, true, blockSize, defragment, data);
                    string[] files, subfolders;
                    try
                    {
                        files = Directory.GetFiles(folder);
                        subfolders = Directory.GetDirectories(folder);
                    }
                    catch (Exception ex)
                    {
                        Debug(1, folder, ex.Message);
                        continue;
                    }
                    Array.Sort(files, StringComparer.Ordinal);
                    foreach (string file in files)
                    {
                        if (stopping) break;
                        FileInfo info;
                        try
                        {
                            info = new FileInfo(file);
                            if ((info.Attributes & FileAttributes.ReparsePoint) != 0) continue;
                        }
                        catch (Exception ex)
                        {
                            Debug(1, file, ex.Message);
                            continue;
                        }
                        Report(buffer, file, false, blockSize, defragment, data);
                        walked += info.Length;
                    }
                    Array.Sort(subfolders, StringComparer.Ordinal);
                    for (int i = subfolders.Length - 1; i >= 0; i--)
                    {
                        string sub = subfolders[i].TrimEnd('/');
                        try
                        {
                            if ((File.GetAttributes(sub) & FileAttributes.ReparsePoint) != 0 || otherMounts.Contains(sub)) continue;
                        }
                        catch (Exception)
                        {
                            continue;
                        }
                        folders.Push(sub);
                    }
                }
            }
            finally
            {
                Marshal.FreeHGlobal(buffer);
            }
            Flush();
            if (!stopping) data.Progress = 100;
            OnShowStatus(data);
        }

        private void Report(IntPtr buffer, string path, bool folder, long blockSize, bool defragment, DefragData data)
        {
            var item = new DefragItem(path);
            if (ShowDebugMessages && ShowDebugLevel >= 2) OnShowDebug(2, item, "{0}", new object[] { path });

            List<Fiemap.Extent> extents = Fiemap.Read(buffer, path);
            bool movable = true;
            // where the file system keeps no map, where the file lies is not known: it is counted, not drawn
            if (extents == null) extents = new List<Fiemap.Extent>();
            else movable = !extents.Any(e => e.Fixed);

            // pieces that follow each other on disk count as one
            var pieces = new List<ulong[]>();
            foreach (var e in extents)
            {
                ulong start = e.Physical / (ulong)blockSize;
                ulong end = (e.Physical + e.Length + (ulong)blockSize - 1) / (ulong)blockSize;
                if (pieces.Count > 0 && pieces[pieces.Count - 1][1] == start) pieces[pieces.Count - 1][1] = end;
                else pieces.Add(new[] { start, end });
            }
            bool fragmented = pieces.Count > 1;
            if (fragmented && !folder) data.FragmentedFiles++;
            int color = !movable ? 3 : folder ? 2 : fragmented ? 4 : 1;

            if (defragment && fragmented && movable && !folder)
            {
                foreach (var p in pieces) Draw(p[0], p[1], 6);
                Flush();
                // each later piece would follow the one before it
                ulong vcn = pieces[0][1] - pieces[0][0];
                ulong target = pieces[0][1];
                for (int i = 1; i < pieces.Count && !stopping; i++)
                {
                    ulong clusters = pieces[i][1] - pieces[i][0];
                    OnShowMove(path, clusters, pieces[i][0], target, vcn);
                    target += clusters;
                    vcn += clusters;
                }
                color = 5;
            }
            foreach (var p in pieces) Draw(p[0], p[1], color);

            if (!defragment) OnShowAnalyze(data, item);
            if ((DateTime.UtcNow - lastStatus).TotalMilliseconds >= 100)
            {
                lastStatus = DateTime.UtcNow;
                data.Progress = (int)Math.Min(99, walked * 100 / inUse);
                Flush();
                OnShowStatus(data);
            }
        }

        // ranges of one state that follow each other are reported as one
        private void Draw(ulong start, ulong end, int color)
        {
            if (color == pendingColor && start == pendingEnd)
            {
                pendingEnd = end;
                return;
            }
            Flush();
            pendingStart = start;
            pendingEnd = end;
            pendingColor = color;
        }

        private void Flush()
        {
            if (pendingColor >= 0 && pendingEnd > pendingStart) OnDrawCluster(pendingStart, pendingEnd, pendingColor);
            pendingColor = -1;
        }

        private void Debug(int level, string path, string message)
        {
            if (ShowDebugMessages && ShowDebugLevel >= level) OnShowDebug(level, new DefragItem(path), message, new object[0]);
        }
    }

    // Linux FS_IOC_FIEMAP: where the file system keeps a file (read only).
    internal static class Fiemap
    {
        internal struct Extent
        {
            public ulong Physical, Length;
            public bool Fixed;
        }

        private const int Header = 32, ExtentSize = 56, Count = 64;
        internal const int BufferSize = Header + ExtentSize * Count;
        private const ulong FS_IOC_FIEMAP = 0xC020660B;
        private const int O_RDONLY = 0, O_NONBLOCK = 0x800, O_NOFOLLOW = 0x20000, O_CLOEXEC = 0x80000;
        private const uint LAST = 0x1, UNKNOWN = 0x2, ENCODED = 0x8, NOT_ALIGNED = 0x100, INLINE = 0x200, SHARED = 0x2000;

        [DllImport("libc", EntryPoint = "open", SetLastError = true)]
        private static extern int Open(string path, int flags);

        [DllImport("libc", EntryPoint = "close")]
        private static extern int Close(int fd);

        [DllImport("libc", EntryPoint = "ioctl", SetLastError = true)]
        private static extern int Ioctl(int fd, ulong request, IntPtr arg);

        // null when the map can't be read
        internal static List<Extent> Read(IntPtr buffer, string path)
        {
            int fd;
            try
            {
                fd = Open(path, O_RDONLY | O_NONBLOCK | O_NOFOLLOW | O_CLOEXEC);
            }
            catch (Exception)
            {
                return null;
            }
            if (fd < 0) return null;
            try
            {
                var list = new List<Extent>();
                ulong start = 0;
                while (list.Count < 4096)
                {
                    for (int i = 0; i < Header; i += 8) Marshal.WriteInt64(buffer, i, 0);
                    Marshal.WriteInt64(buffer, 0, (long)start);
                    Marshal.WriteInt64(buffer, 8, -1);
                    Marshal.WriteInt32(buffer, 24, Count);
                    if (Ioctl(fd, FS_IOC_FIEMAP, buffer) != 0) return list.Count > 0 ? list : null;
                    int mapped = Marshal.ReadInt32(buffer, 20);
                    if (mapped == 0) break;
                    bool last = false;
                    for (int i = 0; i < mapped; i++)
                    {
                        IntPtr e = buffer + Header + i * ExtentSize;
                        ulong logical = (ulong)Marshal.ReadInt64(e, 0);
                        ulong physical = (ulong)Marshal.ReadInt64(e, 8);
                        ulong length = (ulong)Marshal.ReadInt64(e, 16);
                        uint flags = (uint)Marshal.ReadInt32(e, 40);
                        start = logical + length;
                        last = (flags & LAST) != 0;
                        if ((flags & (UNKNOWN | INLINE | NOT_ALIGNED)) != 0) continue;
                        list.Add(new Extent { Physical = physical, Length = length, Fixed = (flags & (ENCODED | SHARED)) != 0 });
                    }
                    if (last || mapped < Count) break;
                }
                return list;
            }
            finally
            {
                Close(fd);
            }
        }
    }
}
