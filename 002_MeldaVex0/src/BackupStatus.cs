/*
 * Defines the transfer states 1 to 3 for backup and sync jobs, and the callback signatures that
 * report an item's state together with a message.
 */
namespace MeldaVex._0
{
    public enum BackupStatus
    {
        TRANSFERRING = 1,
        COMPLETE = 2,
        BakupERROR = 3,
    }

    public enum SyncStatus
    {
        TRANSFERRING = 1,
        COMPLETE = 2,
        ERROR = 3,
    }

    public delegate void UpdateHotStatus(hotSync item, SyncStatus s, string msg);

    public delegate void updateStatusAdvance(backupitem item, BackupStatus status, string msg);
}
