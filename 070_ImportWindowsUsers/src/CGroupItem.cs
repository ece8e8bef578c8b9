using System;
using System.Runtime.InteropServices;

namespace ImportWindowsUsers
{
    /// <summary>
    /// Fields mirror the GROUP_INFO_1 name and comment, copied out of the unmanaged buffer so they
    /// outlive its release.
    /// </summary>
    class CGroupItem { // GROUP_INFO_1
        public string groupname;
        public string comment;
        public CGroupItem(string gn) { groupname = gn; }
    } // CGroupItem
    partial class CGroups : System.Collections.ObjectModel.KeyedCollection<string, CGroupItem> {  // CGroups
#if !STUB_NETAPI32
        [DllImport("Netapi32.dll")]
        static extern int NetGroupEnum(
             string servername,  // null for local
             int level,          // info level (1 or 2)
                                 // info buffer
             out System.IntPtr bufptr,
             int prefmaxlen,     // (-1 = unlimited)
             out int entriesread,
             out int totalentries,
             out int resume_handle);
        [DllImport("Netapi32.dll")]
        static extern int NetApiBufferFree(
            IntPtr Buffer);
#endif

        /// <summary>
        /// Groups are keyed by name, so a repeated group name makes Add throw.
        /// </summary>
        protected override string GetKeyForItem(CGroupItem item) {
            return item.groupname;
        } // GetKeyForItem

        /// <summary>
        /// sServer is not passed on; the enumeration always runs against the local computer.
        /// </summary>
        public bool GroupEnum(string sServer) {
            this.Clear();
            int entriesread, totalentries, resumehandle;
            IntPtr bufptr = new System.IntPtr();
            CGroupItem gi=null;
            // The return code is ignored; on failure the collection simply stays empty and the
            // method still reports true.
            NetGroupEnum(null, 1, out bufptr, -1, out entriesread, out totalentries, out resumehandle);
            if (entriesread > 0) {
                GROUP_INFO_1[] gInfo = new GROUP_INFO_1[entriesread];
                IntPtr iter = bufptr;
                for (int i = 0; i < entriesread; i++) {
                    gInfo[i] = (GROUP_INFO_1)Marshal.PtrToStructure(iter, typeof(GROUP_INFO_1));
                    // Advances by one struct size per row.
                    iter = (IntPtr)((long)iter + Marshal.SizeOf(typeof(GROUP_INFO_1)));
                    gi = new CGroupItem(gInfo[i].grpi1_name);
                    gi.comment = gInfo[i].grpi1_comment;
                    this.Add(gi);
                }
                // The buffer is freed only after every row has been marshalled, because the string
                // fields point into it.
                NetApiBufferFree(bufptr);
            } // if any rows
            return (true);
        } // GroupEnum
    } // CGroups
} // ImportWindowsUsers
