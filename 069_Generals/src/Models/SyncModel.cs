using System;
using System.Text;

namespace Generals.Models
{
    public class SyncModel
    {

        
        /// <summary>
        /// Time synchronization status
        /// </summary>
        /// <value>
        /// The status of the synchronization.
        /// </value>
        public int SyncStatus { get; set; }

        /// <summary>
        /// Get the time of synchronization.
        /// </summary>
        /// <value>
        /// The time of synchronization.
        /// </value>
        public DateTime SyncDateTime { get; set; }



        /// <summary>
        /// Produces one line per record, for example "2024/01/05 09:03:07   Channel Synced" with
        /// three spaces between time and status.
        /// </summary>
        public override string ToString()
        {
            // HH gives 24-hour time. A status outside the known codes still prints, as "UnKnown".
            return SyncDateTime.ToString("yyyy/MM/dd HH:mm:ss") + "   " + Generals.Models.SyncStatus.GetString(this.SyncStatus);
        }
    }
}
