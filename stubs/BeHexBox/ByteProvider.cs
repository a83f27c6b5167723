// Stand-in for Be.Windows.Forms' IByteProvider and DynamicByteProvider (the byte store behind the
// HexBox), written from Phoenix's hex editor on plain .NET.
using System;
using System.Collections.Generic;

namespace Be.Windows.Forms
{
    public interface IByteProvider
    {
        event EventHandler Changed;
        long Length { get; }
        byte ReadByte(long index);
        void WriteByte(long index, byte value);
        void InsertBytes(long index, byte[] bs);
        void DeleteBytes(long index, long length);
        bool HasChanges();
        void ApplyChanges();
    }

    // Holds the bytes in memory; every change is reported by Changed and counts until ApplyChanges.
    public class DynamicByteProvider : IByteProvider
    {
        readonly List<byte> bytes;
        bool hasChanges;

        public DynamicByteProvider(byte[] data) { bytes = new List<byte>(data); }

        public event EventHandler Changed;

        public long Length => bytes.Count;

        public byte ReadByte(long index) => bytes[(int)index];

        public void WriteByte(long index, byte value) { bytes[(int)index] = value; OnChanged(); }

        public void InsertBytes(long index, byte[] bs) { bytes.InsertRange((int)index, bs); OnChanged(); }

        public void DeleteBytes(long index, long length) { bytes.RemoveRange((int)index, (int)length); OnChanged(); }

        public bool HasChanges() => hasChanges;

        public void ApplyChanges() => hasChanges = false;

        void OnChanged()
        {
            hasChanges = true;
            Changed?.Invoke(this, EventArgs.Empty);
        }
    }
}
