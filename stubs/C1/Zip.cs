// Stand-in for ComponentOne C1.C1Zip: zip files on System.IO.Compression.ZipArchive, and zlib
// streams (2-byte header, deflate data, Adler-32) on SharpZipLib's Deflater/Inflater.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using ICSharpCode.SharpZipLib.Zip.Compression;
using ICSharpCode.SharpZipLib.Zip.Compression.Streams;

namespace C1.C1Zip
{
    /// <summary>A zip file on disk; every change is written to the file at once.</summary>
    public class C1ZipFile
    {
        internal string Path;

        public C1ZipFile() { }

        /// <summary>create = true makes a new empty file (replacing one there), else opens it.</summary>
        public C1ZipFile(string fileName, bool create)
        {
            if (create) Create(fileName); else Open(fileName);
        }

        public C1ZipEntryCollection Entries => new C1ZipEntryCollection(this);

        public void Create(string fileName)
        {
            using (var fs = File.Create(fileName))
            using (new ZipArchive(fs, ZipArchiveMode.Create)) { }
            Path = fileName;
        }

        public void Open(string fileName)
        {
            using (Archive(fileName, ZipArchiveMode.Read)) { }
            Path = fileName;
        }

        public void Close() => Path = null;

        internal static ZipArchive Archive(string path, ZipArchiveMode mode)
        {
            var fs = new FileStream(path, mode == ZipArchiveMode.Read ? FileMode.Open : FileMode.OpenOrCreate,
                mode == ZipArchiveMode.Read ? FileAccess.Read : FileAccess.ReadWrite);
            return new ZipArchive(fs, mode);
        }

        internal ZipArchive Archive(ZipArchiveMode mode)
        {
            if (Path == null) throw new InvalidOperationException("The zip file is not open.");
            return Archive(Path, mode);
        }
    }

    /// <summary>
    /// An entry here carries only its name, while the real C1ZipEntry also reports the entry's
    /// sizes, date and checksum.
    /// </summary>
    public class C1ZipEntry
    {
        internal C1ZipEntry(string name) { FileName = name; }
        public string FileName { get; }
    }

    public class C1ZipEntryCollection : IEnumerable
    {
        readonly C1ZipFile zip;
        internal C1ZipEntryCollection(C1ZipFile zip) { this.zip = zip; }

        /// <summary>Adds the file under its own name.</summary>
        public void Add(string fileName) => Add(fileName, System.IO.Path.GetFileName(fileName));

        public void Add(string fileName, string entryName)
        {
            using (var za = zip.Archive(ZipArchiveMode.Update))
            {
                za.GetEntry(entryName)?.Delete();
                var entry = za.CreateEntry(entryName, CompressionLevel.Optimal);
                entry.LastWriteTime = File.GetLastWriteTime(fileName);
                using (var src = File.OpenRead(fileName))
                using (var dst = entry.Open())
                    src.CopyTo(dst);
            }
        }

        /// <summary>Writes the entry at index to the file destination.</summary>
        public void Extract(int index, string destination)
        {
            using (var za = zip.Archive(ZipArchiveMode.Read))
            using (var src = za.Entries[index].Open())
            using (var dst = File.Create(destination))
                src.CopyTo(dst);
        }

        public IEnumerator GetEnumerator()
        {
            var list = new List<C1ZipEntry>();
            using (var za = zip.Archive(ZipArchiveMode.Read))
                foreach (var e in za.Entries) list.Add(new C1ZipEntry(e.FullName));
            return list.GetEnumerator();
        }
    }

    /// <summary>Compresses what is written into a zlib stream on the base stream (left open).
    /// Flush writes out everything so far, so the data can be read back before Close.</summary>
    public class C1ZStreamWriter : Stream
    {
        readonly DeflaterOutputStream output;

        public C1ZStreamWriter(Stream baseStream)
        {
            output = new DeflaterOutputStream(baseStream, new Deflater(Deflater.DEFAULT_COMPRESSION)) { IsStreamOwner = false };
        }

        public override void Write(byte[] buffer, int offset, int count) => output.Write(buffer, offset, count);
        public override void Flush() => output.Flush();
        protected override void Dispose(bool disposing)
        {
            if (disposing) output.Dispose();
            base.Dispose(disposing);
        }

        public override bool CanRead => false;
        public override bool CanSeek => false;
        public override bool CanWrite => true;
        public override long Length => throw new NotSupportedException();
        public override long Position { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        public override int Read(byte[] buffer, int offset, int count) => throw new NotSupportedException();
        public override long Seek(long offset, SeekOrigin origin) => throw new NotSupportedException();
        public override void SetLength(long value) => throw new NotSupportedException();
    }

    /// <summary>Reads a zlib stream written by C1ZStreamWriter; data that ends after a Flush
    /// without the final block reads up to its end.</summary>
    public class C1ZStreamReader : Stream
    {
        readonly Stream input;
        readonly Inflater inflater = new Inflater();
        readonly byte[] buffer = new byte[8192];

        public C1ZStreamReader(Stream baseStream) { input = baseStream; }

        public override int Read(byte[] dest, int offset, int count)
        {
            while (!inflater.IsFinished)
            {
                int n = inflater.Inflate(dest, offset, count);
                if (n > 0) return n;
                if (inflater.IsNeedingDictionary) throw new InvalidDataException("The compressed data needs a preset dictionary.");
                if (inflater.IsNeedingInput)
                {
                    int read = input.Read(buffer, 0, buffer.Length);
                    if (read <= 0) break;
                    inflater.SetInput(buffer, 0, read);
                }
            }
            return 0;
        }

        public override bool CanRead => true;
        public override bool CanSeek => false;
        public override bool CanWrite => false;
        public override long Length => throw new NotSupportedException();
        public override long Position { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        public override void Flush() { }
        public override long Seek(long offset, SeekOrigin origin) => throw new NotSupportedException();
        public override void SetLength(long value) => throw new NotSupportedException();
        public override void Write(byte[] buffer, int offset, int count) => throw new NotSupportedException();
    }
}
