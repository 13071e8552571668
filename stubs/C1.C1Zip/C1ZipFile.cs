// Stand-in for C1.C1Zip (ComponentOne zip): zip and unzip through System.IO.Compression, with entries and progress events.
using System;
using System.IO;
using System.IO.Compression;

namespace C1.C1Zip
{
    /// <summary>Progress of one file being compressed or extracted.</summary>
    public class ZipProgressEventArgs : EventArgs
    {
        public ZipProgressEventArgs(string fileName, long position, long fileLength)
        {
            FileName = fileName;
            Position = position;
            FileLength = fileLength;
        }

        public string FileName { get; private set; }
        public long Position { get; private set; }
        public long FileLength { get; private set; }
    }

    public delegate void ZipProgressEventHandler(object sender, ZipProgressEventArgs e);

    /// <summary>The entries of the open archive; adding and extracting work on the file at once.</summary>
    public class C1ZipEntryCollection
    {
        private readonly C1ZipFile owner;

        internal C1ZipEntryCollection(C1ZipFile owner)
        {
            this.owner = owner;
        }

        /// <summary>Adds a file under its own file name, replacing an entry of that name.</summary>
        public void Add(string fileName)
        {
            var entryName = Path.GetFileName(fileName);
            using (var zip = owner.OpenArchive(ZipArchiveMode.Update))
            {
                var old = zip.GetEntry(entryName);
                if (old != null) old.Delete();
                var entry = zip.CreateEntry(entryName, CompressionLevel.Optimal);
                entry.LastWriteTime = File.GetLastWriteTime(fileName);
                using (var source = File.OpenRead(fileName))
                using (var target = entry.Open())
                {
                    owner.Copy(source, target, fileName, source.Length);
                }
            }
        }

        /// <summary>Extracts an entry, found by its stored name, to the given file.</summary>
        public void Extract(string entryName, string destFileName)
        {
            using (var zip = owner.OpenArchive(ZipArchiveMode.Read))
            {
                var entry = zip.GetEntry(entryName);
                if (entry == null) throw new FileNotFoundException("The archive holds no entry " + entryName + ".", entryName);
                using (var source = entry.Open())
                using (var target = File.Create(destFileName))
                {
                    owner.Copy(source, target, entryName, entry.Length);
                }
            }
        }
    }

    /// <summary>
    /// A zip archive on a file. The password is kept but not applied: System.IO.Compression writes
    /// and reads unencrypted archives only.
    /// </summary>
    public class C1ZipFile
    {
        private const int BlockSize = 81920;
        private string fileName;

        /// <summary>Opens an existing archive.</summary>
        public C1ZipFile(string fileName) : this(fileName, false) { }

        /// <summary>Creates a new archive when create is true, otherwise opens an existing one.</summary>
        public C1ZipFile(string fileName, bool create)
        {
            if (create)
            {
                using (ZipFile.Open(fileName, ZipArchiveMode.Create)) { }
            }
            else if (!File.Exists(fileName))
            {
                throw new FileNotFoundException("The archive was not found.", fileName);
            }
            this.fileName = fileName;
            Entries = new C1ZipEntryCollection(this);
        }

        public event ZipProgressEventHandler Progress;

        public string Password { get; set; }
        public C1ZipEntryCollection Entries { get; private set; }

        public void Close()
        {
            fileName = null;
        }

        internal ZipArchive OpenArchive(ZipArchiveMode mode)
        {
            if (fileName == null) throw new InvalidOperationException("The archive is closed.");
            return ZipFile.Open(fileName, mode);
        }

        /// <summary>Copies a stream in blocks and raises Progress before and after each block.</summary>
        internal void Copy(Stream source, Stream target, string name, long length)
        {
            var buffer = new byte[BlockSize];
            long position = 0;
            int n;
            OnProgress(new ZipProgressEventArgs(name, 0, length));
            while ((n = source.Read(buffer, 0, buffer.Length)) > 0)
            {
                target.Write(buffer, 0, n);
                position += n;
                OnProgress(new ZipProgressEventArgs(name, position, length));
            }
        }

        protected virtual void OnProgress(ZipProgressEventArgs e)
        {
            var h = Progress;
            if (h != null) h(this, e);
        }
    }
}
