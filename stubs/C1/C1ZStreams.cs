// Stands in for ComponentOne C1.C1Zip: C1ZStreamWriter and C1ZStreamReader, zlib-format streams
// (2-byte header, deflate data, Adler-32 trailer) built on System.IO.Compression.DeflateStream.
using System;
using System.IO;
using System.IO.Compression;

namespace C1.C1Zip
{
    // Keeps what is written and, on Flush and Close, writes the whole zlib stream of it to the base
    // stream (over what an earlier Flush wrote, where the base stream can seek), so the base stream
    // always holds a complete stream after Flush.
    public class C1ZStreamWriter : Stream
    {
        private readonly Stream baseStream;
        private readonly MemoryStream pending = new MemoryStream();
        private readonly long start;
        private bool closed;

        public C1ZStreamWriter(Stream baseStream)
        {
            this.baseStream = baseStream;
            start = baseStream.CanSeek ? baseStream.Position : 0;
        }

        public Stream BaseStream => baseStream;

        public override void Write(byte[] buffer, int offset, int count) => pending.Write(buffer, offset, count);

        public override void Flush()
        {
            if (baseStream.CanSeek) WriteAll();
        }

        public override void Close()
        {
            if (!closed)
            {
                closed = true;
                WriteAll();
            }
            base.Close();
        }

        private void WriteAll()
        {
            if (baseStream.CanSeek)
            {
                baseStream.Position = start;
                baseStream.SetLength(start);
            }
            baseStream.WriteByte(0x78);
            baseStream.WriteByte(0x9C);
            byte[] data = pending.ToArray();
            using (var deflate = new DeflateStream(baseStream, CompressionMode.Compress, true))
                deflate.Write(data, 0, data.Length);
            uint sum = 1, sumOfSums = 0;
            foreach (byte value in data)
            {
                sum = (sum + value) % 65521;
                sumOfSums = (sumOfSums + sum) % 65521;
            }
            uint adler = (sumOfSums << 16) | sum;
            baseStream.WriteByte((byte)(adler >> 24));
            baseStream.WriteByte((byte)(adler >> 16));
            baseStream.WriteByte((byte)(adler >> 8));
            baseStream.WriteByte((byte)adler);
            baseStream.Flush();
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

    public class C1ZStreamReader : Stream
    {
        private readonly Stream baseStream;
        private readonly DeflateStream inflate;

        public C1ZStreamReader(Stream baseStream)
        {
            this.baseStream = baseStream;
            Stream source = baseStream.CanSeek ? baseStream : Copy(baseStream);
            long start = source.Position;
            int cmf = source.ReadByte(), flg = source.ReadByte();
            // A zlib header is skipped; raw deflate data is read from its start.
            bool zlib = cmf >= 0 && flg >= 0 && (cmf & 0x0F) == 8 && ((cmf << 8) | flg) % 31 == 0;
            if (!zlib) source.Position = start;
            inflate = new DeflateStream(source, CompressionMode.Decompress, true);
        }

        private static Stream Copy(Stream stream)
        {
            var ms = new MemoryStream();
            stream.CopyTo(ms);
            ms.Position = 0;
            return ms;
        }

        public Stream BaseStream => baseStream;

        public override int Read(byte[] buffer, int offset, int count) => inflate.Read(buffer, offset, count);

        public override void Close()
        {
            inflate.Dispose();
            base.Close();
        }

        public override bool CanRead => true;
        public override bool CanSeek => false;
        public override bool CanWrite => false;
        public override long Length => throw new NotSupportedException();
        public override long Position { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        public override void Flush() { }
        public override void Write(byte[] buffer, int offset, int count) => throw new NotSupportedException();
        public override long Seek(long offset, SeekOrigin origin) => throw new NotSupportedException();
        public override void SetLength(long value) => throw new NotSupportedException();
    }
}
