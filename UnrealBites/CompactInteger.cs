/*
 * Decodes a signed integer stored in one to five bytes: a sign bit, a continue bit and six value
 * bits first, then seven bits per byte until one has its high bit clear.
 */
namespace UnrealBites
{
    /// <summary>
    /// Unreal Engine compacts 32-bit integers using various flags and bit manipulation
    /// to reduce memory usage. This class decompresses accordingly
    /// </summary>
    public class CompactInteger
    {
        private byte[] _bArray = null;
        private int _iBytePos = -1;
        public CompactInteger(byte[] FiveBytes) => _bArray = FiveBytes;
        public int DecompressedInt
        {
            get
            {
                int iRetVal = 0;
                bool bNeg = false;
                byte val;

                // For example, bytes 0x45, 0x03 give 5, then 3 shifted left by 6, so 197, with
                // BytePosition ending at 1.
                for (int i = 0; i < 5; ++i)
                {
                    val = _bArray[ i ];
                    _iBytePos = i;
                    if (i == 0)
                    {
                        if ((val & 0x80) > 0)
                            bNeg = true;
                        iRetVal |= ((val & ~0xC0) << 0);
                        if ((val & 0x40) == 0) // if bit 1 is 0, we are done
                        {
                            break;
                        }
                    }
                    else if (i == 4)
                        iRetVal |= ((val & 0x1f) << 27);
                    else
                    {
                        // Bytes 1 to 3 land at shifts 6, 13 and 20; a fifth byte adds five bits at
                        // shift 27 with no continue check.
                        iRetVal |= ((val & 0x7f) << (6 + (i - 1) * 7));
                        if ((val & 0x80) == 0) // if high bit 0, we are done
                        {
                            break;
                        }
                    }
                }
                if (bNeg)
                    iRetVal *= -1;
                return iRetVal;
            }
        }
        /// <summary>
        /// Index of the last byte the getter read, or -1 before any read.
        /// </summary>
        public int BytePosition
        {
            get => _iBytePos;
        }
        public void Assign(byte[] FiveBytes)
        {
            _bArray = null;
            _bArray = FiveBytes;
            _iBytePos = -1;
        }
    }
}
