/*
 * Empty base class held by clsChannel's job field; outgoing-call jobs are stored through it.
 */
using MSILog;
using BRIREVEL;


namespace AlbeRex
{
    class clsJob
    {
        
        public clsJob()
        {
        }
    }
}
