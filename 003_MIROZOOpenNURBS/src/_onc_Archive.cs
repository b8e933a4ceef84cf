using System;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Contains an interface to the managed part of the ON_SimpleArray template class.
  /// </summary>
  public interface IArrayOnUuidIndex : System.Collections.IEnumerable
  {
    /// <summary>
    /// Both the m_count and m_capacity properties and the Count() and Capacity() methods are
    /// exposed, so callers written against either form keep compiling.
    /// </summary>
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnUuidIndex First();
    IOnUuidIndex Last();

    /// <summary>
    /// Returns the element as an interface rather than as a value type, unlike the collections that
    /// rename their indexer to ValueAt.
    /// </summary>
    IOnUuidIndex this[int index] { get; }

  }

  /// <summary>
  /// Contains an interface to the managed part of the ON_3DM_CHUNK structure.
  /// </summary>
  public interface IOn3DM_CHUNK
  {
    UInt32 m_offset { get; }
    UInt32 m_typecode { get; }
    Int32 m_value { get; }
    Int32 m_do_length { get; }
    /// <summary>
    /// The CRC fields have two widths, 16 and 32 bits, each paired with its own m_do_ field of the
    /// same width.
    /// </summary>
    UInt16 m_do_crc16 { get; }
    UInt16 m_crc16 { get; }
    UInt32 m_do_crc32 { get; }
    UInt32 m_crc32 { get; }
  }
}
