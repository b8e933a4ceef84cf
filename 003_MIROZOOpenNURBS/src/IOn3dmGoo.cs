/*
 * A read-only pair of an unsigned type code and an int value, which can be dumped to a text log.
 */
namespace MIROZO.OpenNURBS
{
  public interface IOn3dmGoo
  {
    uint m_typecode { get; }

    int m_value { get; }

    void Dump(ref OnTextLog log);
  }

}
