using System.Runtime.InteropServices;

namespace ImportWindowsUsers
{
    // One row of NetGroupEnum at level 1.
    [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
    struct GROUP_INFO_1 {
        public string grpi1_name;
        public string grpi1_comment;
    } // GROUP_INFO_1
} // ImportWindowsUsers
