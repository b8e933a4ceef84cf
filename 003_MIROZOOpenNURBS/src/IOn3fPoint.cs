/*
 * A single-precision 3D point. Its coordinates are floats, yet distance, maximum coordinate and
 * fuzz come back as doubles. Equality and ordering come through IEquatable and IComparable.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn3fPoint : IEquatable<IOn3fPoint>, IComparable<IOn3fPoint>
  {
    float x { get; }
    float y { get; }
    float z { get; }

    double DistanceTo(IOn3fPoint arg1);

    int MaximumCoordinateIndex();
    double MaximumCoordinate();

    double Fuzz();
    double Fuzz(double arg1);

    [return: MarshalAs(UnmanagedType.U1)]
    bool Equals(IOn3fPoint other);

    [return: MarshalAs(UnmanagedType.U1)]
    bool Equals(object obj);

    string ToString();

    int CompareTo(IOn3fPoint other);
  }

}
