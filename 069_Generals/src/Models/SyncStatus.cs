namespace Generals.Models
{
    /// <summary>
    /// SyncStatus Status of Time synchronization
    /// </summary>
    public class SyncStatus
    {
        /// <summary>
        /// Sentinel for a status not yet read; GetString has no case for it, so it falls to the
        /// default text.
        /// </summary>
        public const int UnKnown = -1;
        /// <summary>
        /// Sync status：Synced
        /// </summary>
        public const int Synced = 0;
        /// <summary>
        /// Sync status：history unsynced
        /// </summary>
        public const int SyncedWithUnSyncedHistory = 1;
        /// <summary>
        /// Sync status：unsynced
        /// </summary>
        public const int UnSynced = 2;

        /// <summary>
        /// Maps a status code to display text; any value outside 0 to 2, including UnKnown, gives
        /// "UnKnown".
        /// </summary>
        public static string GetString(int syncStatus)
        {
            switch (syncStatus)
            {
                //Sync status：Synced
                case SyncStatus.Synced:
                    return "Channel Synced";
                //Sync status：SyncedWithUnSyncedHistory
                case SyncStatus.SyncedWithUnSyncedHistory:
                    return "Channel Synced With UnSynced History";
                //Sync status：unsynced
                case SyncStatus.UnSynced:
                    return "Channel UnSynced";
                default:
                    return "UnKnown";
            }
        }
    }
}
