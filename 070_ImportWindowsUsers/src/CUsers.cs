using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;


namespace ImportWindowsUsers {
    class CUser {
        public string username;
        public string group;
        public int privilage;
        public string comment;
        public CUser () {}
    }

    partial class CUsers: System.Collections.Generic.List <CUser> {
        [StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = CharSet.Unicode)]
        public struct USER_INFO_0 {
            public string Username;
        }; // USER_INFO_0

        // Information struct returned by NetUserEnum based on USER_INFO_1
        [StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = CharSet.Unicode)]
        public struct USER_INFO_1 {
            public string usri1_name;
            public string usri1_password;
            public int usri1_password_age;
            public int usri1_priv;
            public string usri1_home_dir;
            public string comment;
            public int usri1_flags;
            public string usri1_script_path;
        }; // USER_INFO_1

        // Information passed in based on LOCALGROUP_USERS_INFO_0
        [StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = CharSet.Unicode)]
        public struct LOCALGROUP_USERS_INFO_0 {
            public string groupname;
        }; // LOCALGROUP_USERS_INFO_0

        /// <summary>
        /// Platform identifiers as reported by the NetAPI calls.
        /// </summary>
        public enum PLATFORM_ID : int // underlying type int
        {
            PLATFORM_ID_DOS = 300,
            PLATFORM_ID_OS2 = 400,
            PLATFORM_ID_NT = 500,
            PLATFORM_ID_OSF = 600,
            PLATFORM_ID_VMS = 700
        }; // PLATFORM_ID

#if !STUB_NETAPI32
        [DllImport("Netapi32.dll")]
        static extern int NetUserEnum(
            [MarshalAs(UnmanagedType.LPWStr)] string servername,  // null for the local computer.
            int level,     // level of information required.
            int filter,    // filter for the user account type.
            out IntPtr bufptr,     // address of the pointer to the buffer.
            int prefmaxlen,    // -1 to retunr all information.
            out int entriesread,   // pointer to count of elements in the buffer.
            out int totalentries,  // pointer to count of elements available to return.
            out int resume_handle);   // pointer to a value that contains 0 or resume handle used with subsequent call.

        [DllImport("Netapi32.dll")]
        private static extern int NetApiBufferFree(IntPtr Buffer);

        [DllImport("Netapi32.dll")]
        static extern int NetUserGetInfo(
             [MarshalAs(UnmanagedType.LPWStr)] string servername,  // null for local.
             [MarshalAs(UnmanagedType.LPWStr)] string username,
             int level,                                 // level of information requested.
             out IntPtr bufptr);

        [DllImport("Netapi32.dll")]
        public static extern int NetUserGetLocalGroups(
           [MarshalAs(UnmanagedType.LPWStr)] string servername,  // null for the local computer.
           [MarshalAs(UnmanagedType.LPWStr)] string username,    // user name.
           int level,     // level of information required.
           int flags,     // calculation flags.
           out IntPtr bufptr,     // address of the pointer to the buffer.
           int prefmaxlen,    // -1 to retunr all information.
           out int entriesread,   // pointer to count of elements in the buffer.
           out int totalentries); // pointer to count of elements available to return.
#endif

        /// <summary>
        /// Returns only the last group reported, or an empty string when the user has none or the
        /// call fails. The 1024-byte preferred length can leave e below t, so later groups may be
        /// dropped.
        /// </summary>
        string GetUserLocalGroup(string UserName) {
            int e;
            int t;
            IntPtr b;

            // Level 0 with flags 0 returns only direct local group memberships, as
            // LOCALGROUP_USERS_INFO_0 rows.
            NetUserGetLocalGroups(null, UserName, 0,0, out b, 1024, out e, out t);

            string g = "";
            if (e > 0) {
                LOCALGROUP_USERS_INFO_0[] ui = new LOCALGROUP_USERS_INFO_0[e];
                IntPtr iter = b;
                for (int i = 0; i < e; i++) {
                    ui[i] = (LOCALGROUP_USERS_INFO_0)Marshal.PtrToStructure(iter, typeof(LOCALGROUP_USERS_INFO_0));
                    // Each row holds one string pointer, so the step is one pointer size.
                    iter = (IntPtr)((long)iter + Marshal.SizeOf(typeof(LOCALGROUP_USERS_INFO_0)));
                    g=ui[i].groupname ;
                }
                NetApiBufferFree(b);
            }
            return (g);
        } // GetUserLocalGroup

        /// <summary>
        /// Filter 2 selects normal user accounts; sServer null means the local machine.
        /// </summary>
        public bool UserEnum(string sServer) {
            this.Clear();
            int e, t, r;
            IntPtr b;
            CUser usr=null;

            // Results are not checked, and a larger set returned in parts is not resumed, so only
            // the first buffer's rows appear.
            NetUserEnum(sServer, 1, 2, out b, -1, out e, out t, out r);
            if (e > 0) {
                // Every string is copied into a CUser before the buffer is freed below.
                USER_INFO_1[] ui = new USER_INFO_1[e];
                IntPtr iter = b;
                for (int i = 0; i < e; i++) {
                    ui[i] = (USER_INFO_1)Marshal.PtrToStructure(iter, typeof(USER_INFO_1));
                    iter = (IntPtr)((long)iter + Marshal.SizeOf(typeof(USER_INFO_1)));
                    usr = new CUser();
                    usr.username = ui[i].usri1_name;
                    // Raw privilege level from USER_INFO_1, left unmapped.
                    usr.privilage=ui[i].usri1_priv;
                    usr.comment = ui[i].comment;
                    this.Add(usr);
                }
                NetApiBufferFree(b);
            }
            // Group lookup runs after the enumeration buffer is freed, doing one NetAPI call per
            // user, so large user lists cost one round trip each.
            for (int i=0; i<this.Count; i++)
                this[i].group = GetUserLocalGroup(this[i].username);
            return (true);
        } // UserEnum
    } // CUsers
} // ImportWindowsUsers
