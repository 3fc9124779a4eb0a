/*
 * Checks the Lock and Unlock classes of BackupDll directly on a temporary folder, without the
 * window. Locking moves every entry into one lock folder and stores the password there, and
 * unlocking puts the entries back and removes that folder.
 */
using System.IO;
using BackupDll;
using Xunit;

public class PrivateDiskTests
{
    /// <summary>
    /// This suffix is shared by the lock folder and by the password folder inside it.
    /// </summary>
    const string Guid = ".{645FF040-5081-101B-9F08-00AA002F954E}";

    [Fact]
    public void LockMovesTheEntriesIntoTheLockFolderWithThePasswordAndUnlockPutsThemBack()
    {
        string root = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        Directory.CreateDirectory(Path.Combine(root, "docs"));
        File.WriteAllText(Path.Combine(root, "a.txt"), "a");
        string lockFolder = Path.Combine(root, "recycler" + Guid);

        // LockRoot returns 0 on success, after which the lock folder is the root's only entry.
        Assert.Equal(0, new Lock().LockRoot(root, "secret"));
        Assert.Equal(new[] { lockFolder }, Directory.GetFileSystemEntries(root));
        Assert.True(File.Exists(Path.Combine(lockFolder, "a.txt")));
        Assert.True(Directory.Exists(Path.Combine(lockFolder, "docs")));
        string stored = File.ReadAllText(Path.Combine(lockFolder, "~~bp~~" + Guid, "pF", "p"));
        // The stored text differs from the password yet decrypts back to it, with letter case
        // kept.
        Assert.NotEqual("secret", stored);
        Assert.Equal("secret", Encryption_decrypt.decryption(stored));
        Assert.NotEqual("secreT", Encryption_decrypt.decryption(stored));

        Assert.True(new Unlock().UnlockRoot(root));
        Assert.False(Directory.Exists(lockFolder));
        Assert.Equal("a", File.ReadAllText(Path.Combine(root, "a.txt")));
        Assert.True(Directory.Exists(Path.Combine(root, "docs")));
    }

    [Fact]
    public void UnlockOfARootThatIsNotLockedFails()
    {
        string root = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        Directory.CreateDirectory(root);
        // A root without a lock folder makes UnlockRoot return false.
        Assert.False(new Unlock().UnlockRoot(root));
    }
}
