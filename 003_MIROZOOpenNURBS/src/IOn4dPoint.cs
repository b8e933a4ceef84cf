/*
 * A read-only point with four double coordinates x, y, z and w. It offers a validity check,
 * maximum and minimum coordinate index and value, and equality through IEquatable, but no
 * ordering.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn4dPoint : IEquatable<IOn4dPoint>
  {
    double x { get; }

    double y { get; }

    double z { get; }

    double w { get; }

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValid();

    int MaximumCoordinateIndex();

    double MaximumCoordinate();

    int MinimumCoordinateIndex();

    double MinimumCoordinate();

    [return: MarshalAs(UnmanagedType.U1)]
    bool Equals(IOn4dPoint other);

    [return: MarshalAs(UnmanagedType.U1)]
    bool Equals(object obj);

    string ToString();
  }
}
