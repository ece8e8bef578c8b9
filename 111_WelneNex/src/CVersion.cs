using System;

namespace WelneNex
{
    /// <summary>
    /// This value shall be only modified by Version management. 
    /// (it shall be modified by each release.)
    /// </summary>
    public class CVersion
    {
        /// <summary>
        /// Release Version = YYYYMMDD release date
        /// </summary>
        public const Int32 m_iVersion = 14000505;
    }
}
