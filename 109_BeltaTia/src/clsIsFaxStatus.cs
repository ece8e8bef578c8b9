/*
 * Status codes written to IsFax; -1 means detection was switched off.
 */
namespace BeltaTia
{
    class clsIsFaxStatus
    {
        public const int m_cNoFax = 0;
        public const int m_cIsFax = 1;
        public const int m_cError = 2;
        public const int m_cNoFaxSetting = -1;
    }
}
