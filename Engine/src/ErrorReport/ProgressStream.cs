using System;
using System.IO;

namespace ErrorReport
{
    /// <summary>
    /// What one read of a ProgressStream moved: the bytes of this read, the stream's length and its position after it.
    /// </summary>
    public class ProgressStreamReportEventArgs : EventArgs
    {
        public ProgressStreamReportEventArgs(int bytesMoved, long streamLength, long streamPosition)
        {
            BytesMoved = bytesMoved;
            StreamLength = streamLength;
            StreamPosition = streamPosition;
        }

        public int BytesMoved { get; }
        public long StreamLength { get; }
        public long StreamPosition { get; }
    }

    /// <summary>
    /// A read-only wrapper around a stream that reports each read through BytesRead (upload progress); disposing it
    /// disposes the inner stream.
    /// </summary>
    public class ProgressStream : Stream
    {
        private readonly Stream _inner;

        public ProgressStream(Stream inner)
        {
            _inner = inner ?? throw new ArgumentNullException(nameof(inner));
        }

        public event ProgressStreamReportDelegate BytesRead;

        public override int Read(byte[] buffer, int offset, int count)
        {
            var read = _inner.Read(buffer, offset, count);
            BytesRead?.Invoke(this, new ProgressStreamReportEventArgs(read, _inner.Length, _inner.Position));
            return read;
        }

        public override bool CanRead => _inner.CanRead;
        public override bool CanSeek => _inner.CanSeek;
        public override bool CanWrite => false;
        public override long Length => _inner.Length;

        public override long Position
        {
            get => _inner.Position;
            set => _inner.Position = value;
        }

        public override void Flush() => _inner.Flush();
        public override long Seek(long offset, SeekOrigin origin) => _inner.Seek(offset, origin);
        public override void SetLength(long value) => throw new NotSupportedException();
        public override void Write(byte[] buffer, int offset, int count) => throw new NotSupportedException();

        protected override void Dispose(bool disposing)
        {
            if (disposing)
                _inner.Dispose();
            base.Dispose(disposing);
        }
    }
}
