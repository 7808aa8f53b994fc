/*
 * Builds an uncompressed AVI in one pass: the constructor writes the RIFF header and stream lists
 * with the frame counts and sizes as zeros, AddFrame appends each frame as a 00db chunk of
 * bottom-up, 4-byte-aligned rows, and Close appends the idx1 index and seeks back to patch the
 * zeros. Close must come last, and the fixed offsets it patches depend on the header layout
 * written here.
 */
using System.IO;
using System.Text;

namespace TelsaZo
{
    /// <summary>
    /// Writes an uncompressed AVI file: one video stream of 24-bit frames of a fixed size, an index,
    /// and the frame count patched into the headers when it is closed.
    /// </summary>
    class AviWriter
    {
        readonly BinaryWriter m_Out;
        readonly int m_Width, m_Height, m_Stride;
        readonly byte[] m_Padding;
        int m_Frames;

        public AviWriter(string path, int width, int height, int framesPerSecond)
        {
            m_Width = width;
            m_Height = height;
            // Rows are padded to a multiple of 4 bytes: width 10 gives 30 bytes, rounded up to 32.
            m_Stride = (width * 3 + 3) & ~3;
            m_Padding = new byte[m_Stride - width * 3];
            int frameSize = m_Stride * height;
            m_Out = new BinaryWriter(File.Create(path));

            Chunk("RIFF", 0, "AVI ");
            Chunk("LIST", 192, "hdrl");
            Chunk("avih", 56, null);
            // The frame count, the fifth value, lands at offset 48 for Close to patch; 0x10 marks
            // that an index follows.
            Write(1000000 / framesPerSecond, frameSize * framesPerSecond, 0, 0x10, 0, 0, 1, frameSize, width, height, 0, 0, 0, 0);
            Chunk("LIST", 116, "strl");
            Chunk("strh", 56, "vids");
            Fourcc("DIB ");
            Write(0, 0, 0, 1, framesPerSecond, 0, 0, frameSize, -1, 0, 0, width | (height << 16));
            Chunk("strf", 40, null);
            // A positive height means bottom-up rows, which AddFrame writes.
            Write(40, width, height, 1 | (24 << 16), 0, frameSize, 0, 0, 0, 0);
            Chunk("LIST", 0, "movi");
        }

        /// <summary>Adds a frame (3 bytes a pixel, rows from the top); one of another size is skipped.</summary>
        public void AddFrame(byte[] data, int width, int height)
        {
            // A frame of another size would break the fixed stride and the offsets Close computes.
            if (width != m_Width || height != m_Height)
            {
                return;
            }
            Chunk("00db", m_Stride * height, null);
            for (int y = height - 1; y >= 0; y--)
            {
                m_Out.Write(data, y * width * 3, width * 3);
                m_Out.Write(m_Padding);
            }
            m_Frames++;
        }

        public void Close()
        {
            int moviSize = (int)m_Out.BaseStream.Position - 220;
            Chunk("idx1", 16 * m_Frames, null);
            for (int i = 0; i < m_Frames; i++)
            {
                Fourcc("00db");
                // Offsets count from the movi type field: with 1000-byte frames, frame 2 starts at
                // 4 + 2 × 1008 = 2020.
                Write(0x10, 4 + i * (8 + m_Stride * m_Height), m_Stride * m_Height);
            }
            int fileSize = (int)m_Out.BaseStream.Position;
            Patch(4, fileSize - 8);
            Patch(48, m_Frames);
            Patch(140, m_Frames);
            Patch(216, moviSize);
            m_Out.Close();
        }

        void Chunk(string id, int size, string type)
        {
            Fourcc(id);
            m_Out.Write(size);
            if (type != null)
            {
                Fourcc(type);
            }
        }

        void Fourcc(string id)
        {
            m_Out.Write(Encoding.ASCII.GetBytes(id));
        }

        void Write(params int[] values)
        {
            foreach (int value in values)
            {
                m_Out.Write(value);
            }
        }

        void Patch(int position, int value)
        {
            m_Out.Seek(position, SeekOrigin.Begin);
            m_Out.Write(value);
        }
    }
}
