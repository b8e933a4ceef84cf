/*
 * A point with four float coordinates, returning its maximum coordinate as a double. It offers
 * equality only, with no minimum-coordinate or IsValid query.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn4fPoint : IEquatable<IOn4fPoint>
  {
    float x { get; }

    float y { get; }

    float z { get; }

    float w { get; }

    int MaximumCoordinateIndex();

    double MaximumCoordinate();

    [return: MarshalAs(UnmanagedType.U1)]
    bool Equals(IOn4fPoint other);

    [return: MarshalAs(UnmanagedType.U1)]
    bool Equals(object obj);

    string ToString();
  }
}
