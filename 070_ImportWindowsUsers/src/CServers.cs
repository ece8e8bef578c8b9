using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;

namespace ImportWindowsUsers
{
    class CServer {
        public string name;
        public string comment;
        public uint type;
        public CServer() { }
    } // CServer

    partial class CServers : System.Collections.Generic.List<CServer>
    {
        public struct SERVER_INFO_101
        {
            /// <summary>
            /// Field order and types must match SERVER_INFO_101 exactly, since rows are read
            /// sequentially from native memory by this layout.
            /// </summary>
            [MarshalAs(UnmanagedType.U4)]
            public uint sv101_platform_id;
            [MarshalAs(UnmanagedType.LPWStr)]
            public string sv101_name;
            [MarshalAs(UnmanagedType.U4)]
            public uint sv101_version_major;
            [MarshalAs(UnmanagedType.U4)]
            public uint sv101_version_minor;
            [MarshalAs(UnmanagedType.U4)]
            public uint sv101_type;
            [MarshalAs(UnmanagedType.LPWStr)]
            public string sv101_comment;
        }; // SERVER_INFO_101

        /// <summary>
        /// Flag values for the server type mask; they combine bitwise, and SV_TYPE_ALL sets every
        /// bit to request all kinds.
        /// </summary>
        public enum SV_101_TYPES : uint
        {
            SV_TYPE_WORKSTATION = 0x00000001,                  // All workstations.
            SV_TYPE_SERVER = 0x00000002,                  // All servers.
            SV_TYPE_SQLSERVER = 0x00000004,
            SV_TYPE_DOMAIN_CTRL = 0x00000008,
            SV_TYPE_DOMAIN_BAKCTRL = 0x00000010,
            SV_TYPE_TIME_SOURCE = 0x00000020,
            SV_TYPE_AFP = 0x00000040,
            SV_TYPE_NOVELL = 0x00000080,
            SV_TYPE_DOMAIN_MEMBER = 0x00000100,
            SV_TYPE_PRINTQ_SERVER = 0x00000200,
            SV_TYPE_DIALIN_SERVER = 0x00000400,
            SV_TYPE_XENIX_SERVER = 0x00000800,
            /// <summary>
            /// Alias sharing the XENIX value, so both names test the same bit.
            /// </summary>
            SV_TYPE_SERVER_UNIX = SV_TYPE_XENIX_SERVER,
            SV_TYPE_NT = 0x00001000,
            SV_TYPE_WFW = 0x00002000,
            SV_TYPE_SERVER_MFPN = 0x00004000,
            SV_TYPE_SERVER_NT = 0x00008000,
            SV_TYPE_POTENTIAL_BROWSER = 0x00010000,
            SV_TYPE_BACKUP_BROWSER = 0x00020000,
            SV_TYPE_MASTER_BROWSER = 0x00040000,
            SV_TYPE_DOMAIN_MASTER = 0x00080000,
            SV_TYPE_SERVER_OSF = 0x00100000,
            SV_TYPE_SERVER_VMS = 0x00200000,
            SV_TYPE_WINDOWS = 0x00400000,            //  Windows95 and above
            SV_TYPE_DFS = 0x00800000,            // Root of a DFS tree
            SV_TYPE_CLUSTER_NT = 0x01000000,            //  NT Cluster
            SV_TYPE_TERMINALSERVER = 0x02000000,            //  Terminal Server(Hydra)
            SV_TYPE_CLUSTER_VS_NT = 0x04000000,            //  NT Cluster Virtual Server Name
            SV_TYPE_DCE = 0x10000000,            //  IBM DSS (Directory and Security Services) or equivalent
            SV_TYPE_ALTERNATE_XPORT = 0x20000000,            //  return list for alternate transport
            SV_TYPE_LOCAL_LIST_ONLY = 0x40000000,            // Return local list only
            SV_TYPE_DOMAIN_ENUM = 0x80000000,
            SV_TYPE_ALL = 0xFFFFFFFF             // All Infrastructure Object Types
        }; // SV_101_TYPES

#if !STUB_NETAPI32
        [DllImport("Netapi32.dll")]
        private static extern int NetApiBufferFree(IntPtr Buffer);

        [DllImport("netapi32.dll")]
        private static extern int NetServerEnum(
            [MarshalAs(UnmanagedType.LPWStr)] string ServerName, // local if NULL
            int dwLevel,
            out IntPtr pBuf,
            int dwPrefMaxLen,
            ref int dwEntriesRead,
            ref int dwTotalEntries,
            SV_101_TYPES dwServerType,
            [MarshalAs(UnmanagedType.LPWStr)] string domain, // enum local if NULL
            IntPtr dwResumeHandle);
#endif

        /// <summary>
        /// Always reports success without connecting to anything.
        /// </summary>
        public bool ConnectToServer(Int32 hwndOwner, string server) {
            return (true);

        } // ConnectToServer

        public bool ServerEnum() {
            this.Clear ();
            int entriesread = 0, totalentries = 0;
            // A zero handle is passed by value, so every call starts a fresh enumeration and no
            // continuation is possible.
            IntPtr resumehandle=new System.IntPtr();
            SV_101_TYPES servertype = SV_101_TYPES.SV_TYPE_ALL;
            IntPtr bufptr = new IntPtr();
            CServer server = null;

            // Level 101 returns SERVER_INFO_101 rows; the -1 length asks for
            // all entries in one buffer. The return code is ignored, so an error leaves the list
            // empty yet still returns true.
            NetServerEnum(null, 101, out bufptr, -1, ref entriesread, ref totalentries, servertype, "", resumehandle);
            if (entriesread > 0) {
                SERVER_INFO_101[] svInfo = new SERVER_INFO_101[entriesread];
                IntPtr iter = bufptr;
                for (int i = 0; i < entriesread; i++) {
                    svInfo[i] = (SERVER_INFO_101)Marshal.PtrToStructure(iter, typeof(SERVER_INFO_101));
                    iter = (IntPtr)((long)iter + Marshal.SizeOf(typeof(SERVER_INFO_101)));
                    server = new CServer();
                    server.name = svInfo[i].sv101_name;
                    server.comment = svInfo[i].sv101_comment;
                    // Type keeps the raw bit mask; test it against SV_101_TYPES flags.
                    server.type = svInfo[i].sv101_type;
                    this.Add(server);
                }
                // Freed only when rows were read; the strings were already copied into CServer
                // objects.
                NetApiBufferFree(bufptr);
            } // if any rows
            return (true);
        } // ServerEnum

    } // CServers
} // ImportWindowsUsers
