// Stand-in for Chilkat's Zip component (Chilkat.Zip), over System.IO.Compression, with only the
// members the program calls. UnlockComponent is the component's licence check: it refuses every
// code, and while an instance is not unlocked every other operation fails.
// UnlockedForTests is TEST-ONLY: a test sets it so that UnlockComponent succeeds; nothing in the
// program or its settings may set it.
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;

namespace Chilkat
{
    public class Zip
    {
        /// <summary>Test-only: set by a test's own code to let UnlockComponent succeed.</summary>
        public static bool UnlockedForTests;

        private bool unlocked;
        private string newZipPath;
        private string openZipPath;
        private readonly List<KeyValuePair<string, string>> entries = new List<KeyValuePair<string, string>>();

        /// <summary>
        /// EnableEvents is only stored in this stub and no event is ever raised, whereas Chilkat's
        /// Zip raises its progress events while it is true.
        /// </summary>
        public bool EnableEvents { get; set; }
        public string LastErrorText { get; private set; } = "";

        public bool UnlockComponent(string unlockCode)
        {
            unlocked = UnlockedForTests;
            LastErrorText = unlocked ? "" : "UnlockComponent: the unlock code \"" + unlockCode + "\" is not valid; the component stays locked.";
            return unlocked;
        }

        private bool Locked()
        {
            if (!unlocked) LastErrorText = "The component is not unlocked: UnlockComponent must succeed first.";
            return !unlocked;
        }

        public bool NewZip(string zipPath)
        {
            if (Locked()) return false;
            newZipPath = zipPath;
            entries.Clear();
            LastErrorText = "";
            return true;
        }

        public bool AppendOneFileOrDir(string fileOrDirPath, bool saveExtraPath)
        {
            if (Locked()) return false;
            if (newZipPath == null) { LastErrorText = "AppendOneFileOrDir: no archive started (NewZip)."; return false; }
            string p = (fileOrDirPath ?? "").Replace('\\', '/');
            string name = saveExtraPath ? p.Substring(p.IndexOf(':') + 1).TrimStart('/') : p.Substring(p.TrimEnd('/').LastIndexOf('/') + 1).TrimEnd('/');
            if (File.Exists(fileOrDirPath))
                entries.Add(new KeyValuePair<string, string>(name, fileOrDirPath));
            else if (Directory.Exists(fileOrDirPath))
                foreach (string f in Directory.GetFiles(fileOrDirPath, "*", SearchOption.AllDirectories))
                    entries.Add(new KeyValuePair<string, string>(name + "/" + f.Substring(fileOrDirPath.Length).Replace('\\', '/').TrimStart('/'), f));
            else { LastErrorText = "AppendOneFileOrDir: file or directory not found: " + fileOrDirPath; return false; }
            return true;
        }

        public bool WriteZipAndClose()
        {
            if (Locked()) return false;
            if (newZipPath == null) { LastErrorText = "WriteZipAndClose: no archive started (NewZip)."; return false; }
            try
            {
                if (File.Exists(newZipPath)) File.Delete(newZipPath);
                using (ZipArchive a = ZipFile.Open(newZipPath, ZipArchiveMode.Create))
                    foreach (var e in entries) a.CreateEntryFromFile(e.Value, e.Key);
                return true;
            }
            catch (Exception ex) { LastErrorText = "WriteZipAndClose: " + ex.Message; return false; }
            finally { newZipPath = null; entries.Clear(); }
        }

        public bool OpenZip(string zipPath)
        {
            if (Locked()) return false;
            try
            {
                using (ZipFile.OpenRead(zipPath)) { }
                openZipPath = zipPath;
                return true;
            }
            catch (Exception ex) { LastErrorText = "OpenZip: " + zipPath + ": " + ex.Message; return false; }
        }

        /// <summary>Extracts every entry of the opened archive under dirPath; the count of files, or -1.</summary>
        public int Unzip(string dirPath)
        {
            if (Locked()) return -1;
            if (openZipPath == null) { LastErrorText = "Unzip: no archive opened (OpenZip)."; return -1; }
            try
            {
                int n = 0;
                using (ZipArchive a = ZipFile.OpenRead(openZipPath))
                    foreach (ZipArchiveEntry e in a.Entries)
                    {
                        string target = Path.Combine(dirPath, e.FullName.Replace('\\', '/'));
                        if (e.FullName.EndsWith("/")) { Directory.CreateDirectory(target); continue; }
                        Directory.CreateDirectory(Path.GetDirectoryName(target));
                        e.ExtractToFile(target, true);
                        n++;
                    }
                return n;
            }
            catch (Exception ex) { LastErrorText = "Unzip: " + ex.Message; return -1; }
        }
    }
}
