// Stand-in for netapi32.dll (NetUserEnum, NetUserGetLocalGroups, NetGroupEnum, NetServerEnum,
// NetApiBufferFree) as ImportWindowsUsers calls them; its files leave their DllImports out when
// STUB_NETAPI32 is defined. There are no Windows accounts here: the users and groups are this machine's
// (/etc/passwd and /etc/group; the normal accounts are root and the uids from 1000), and the only server
// is this machine. Rows come back in one buffer laid out as netapi32 lays it out.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;

namespace ImportWindowsUsers
{
    static class NetApi32
    {
        public const int ERROR_BAD_NETPATH = 53, ERROR_INVALID_PARAMETER = 87, ERROR_INVALID_LEVEL = 124, NERR_UserNotFound = 2221;
        static readonly Dictionary<IntPtr, Action> s_buffers = new Dictionary<IntPtr, Action>();

        public static string[][] Passwd() { return Read("/etc/passwd"); }
        public static string[][] Group() { return Read("/etc/group"); }
        static string[][] Read(string file)
        {
            return File.ReadAllLines(file).Where(l => l.Length > 0 && l[0] != '#').Select(l => l.Split(':')).ToArray();
        }

        public static bool IsLocal(string server)
        {
            return string.IsNullOrEmpty(server) || string.Equals(server.TrimStart('\\'), Environment.MachineName, StringComparison.OrdinalIgnoreCase);
        }

        // Copies the rows into one buffer, which Free releases with their strings.
        public static IntPtr Buffer<T>(IList<T> rows, out int entriesread, out int totalentries)
        {
            int size = Marshal.SizeOf(typeof(T));
            IntPtr b = Marshal.AllocHGlobal(Math.Max(1, size * rows.Count));
            for (int i = 0; i < rows.Count; i++) Marshal.StructureToPtr(rows[i], b + i * size, false);
            lock (s_buffers) s_buffers[b] = () =>
            {
                for (int i = 0; i < rows.Count; i++) Marshal.DestroyStructure(b + i * size, typeof(T));
                Marshal.FreeHGlobal(b);
            };
            entriesread = totalentries = rows.Count;
            return b;
        }

        public static int Free(IntPtr b)
        {
            Action free;
            lock (s_buffers)
                if (!s_buffers.TryGetValue(b, out free) || !s_buffers.Remove(b)) return ERROR_INVALID_PARAMETER;
            free();
            return 0;
        }
    }

    partial class CUsers
    {
        static int NetApiBufferFree(IntPtr Buffer) { return NetApi32.Free(Buffer); }

        static int NetUserEnum(string servername, int level, int filter, out IntPtr bufptr, int prefmaxlen, out int entriesread, out int totalentries, out int resume_handle)
        {
            bufptr = IntPtr.Zero;
            entriesread = totalentries = resume_handle = 0;
            if (!NetApi32.IsLocal(servername)) return NetApi32.ERROR_BAD_NETPATH;
            if (level != 1) return NetApi32.ERROR_INVALID_LEVEL;
            var rows = NetApi32.Passwd().Where(p => int.Parse(p[2]) == 0 || int.Parse(p[2]) >= 1000 && int.Parse(p[2]) < 65534)
                .Select(p => new USER_INFO_1 { usri1_name = p[0], usri1_priv = p[2] == "0" ? 2 : 1, usri1_home_dir = p[5], comment = p[4].Split(',')[0], usri1_flags = 0x201 }).ToList();
            bufptr = NetApi32.Buffer(rows, out entriesread, out totalentries);
            return 0;
        }

        public static int NetUserGetLocalGroups(string servername, string username, int level, int flags, out IntPtr bufptr, int prefmaxlen, out int entriesread, out int totalentries)
        {
            bufptr = IntPtr.Zero;
            entriesread = totalentries = 0;
            if (!NetApi32.IsLocal(servername)) return NetApi32.ERROR_BAD_NETPATH;
            if (level != 0) return NetApi32.ERROR_INVALID_LEVEL;
            string[] user = NetApi32.Passwd().FirstOrDefault(p => p[0] == username);
            if (user == null) return NetApi32.NERR_UserNotFound;
            var rows = NetApi32.Group().Where(g => g[2] == user[3] || g.Length > 3 && g[3].Split(',').Contains(username))
                .Select(g => new LOCALGROUP_USERS_INFO_0 { groupname = g[0] }).ToList();
            bufptr = NetApi32.Buffer(rows, out entriesread, out totalentries);
            return 0;
        }
    }

    partial class CGroups
    {
        static int NetApiBufferFree(IntPtr Buffer) { return NetApi32.Free(Buffer); }

        static int NetGroupEnum(string servername, int level, out IntPtr bufptr, int prefmaxlen, out int entriesread, out int totalentries, out int resume_handle)
        {
            bufptr = IntPtr.Zero;
            entriesread = totalentries = resume_handle = 0;
            if (!NetApi32.IsLocal(servername)) return NetApi32.ERROR_BAD_NETPATH;
            if (level != 1) return NetApi32.ERROR_INVALID_LEVEL;
            var rows = NetApi32.Group().Select(g => new GROUP_INFO_1 { grpi1_name = g[0], grpi1_comment = "" }).ToList();
            bufptr = NetApi32.Buffer(rows, out entriesread, out totalentries);
            return 0;
        }
    }

    partial class CServers
    {
        static int NetApiBufferFree(IntPtr Buffer) { return NetApi32.Free(Buffer); }

        static int NetServerEnum(string ServerName, int dwLevel, out IntPtr pBuf, int dwPrefMaxLen, ref int dwEntriesRead, ref int dwTotalEntries, SV_101_TYPES dwServerType, string domain, IntPtr dwResumeHandle)
        {
            pBuf = IntPtr.Zero;
            if (!NetApi32.IsLocal(ServerName)) return NetApi32.ERROR_BAD_NETPATH;
            if (dwLevel != 101) return NetApi32.ERROR_INVALID_LEVEL;
            const SV_101_TYPES type = SV_101_TYPES.SV_TYPE_WORKSTATION | SV_101_TYPES.SV_TYPE_SERVER | SV_101_TYPES.SV_TYPE_NT;
            var rows = new List<SERVER_INFO_101>();
            if ((type & dwServerType) != 0)
                rows.Add(new SERVER_INFO_101 { sv101_platform_id = 500, sv101_name = Environment.MachineName, sv101_type = (uint)type, sv101_comment = "",
                    sv101_version_major = (uint)Environment.OSVersion.Version.Major, sv101_version_minor = (uint)Environment.OSVersion.Version.Minor });
            pBuf = NetApi32.Buffer(rows, out dwEntriesRead, out dwTotalEntries);
            return 0;
        }
    }
}
