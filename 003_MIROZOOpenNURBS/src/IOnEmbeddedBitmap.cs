namespace MIROZO.OpenNURBS
{
    /// <summary>
    /// original bitmap data is an array of m_sizeof_buffer un-interpreted bytes
    /// </summary>
    public interface IOnEmbeddedBitmap : IOnBitmap
    {
        /// <summary>
        /// Byte count of the raw bitmap buffer; the bytes are stored as they are, without
        /// interpretation.
        /// </summary>
        uint m_sizeof_buffer { get;}

      /// <summary>
      /// a non-zero value indicates that m_buffer need to be freed in the destructor
      /// </summary>
        int m_free_buffer { get;}

        /// <summary>
        /// CRC-32 of the buffer, used to tell whether two embedded bitmaps hold the same bytes.
        /// </summary>
        uint m_biffer_crc32 { get;}

    }
}
