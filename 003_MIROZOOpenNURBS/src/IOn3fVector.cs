/*
 * A single-precision 3D vector: float coordinates with double-valued length, maximum coordinate
 * and fuzz. It has perpendicular, tiny and zero tests, and equality and ordering through
 * IEquatable and IComparable.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn3fVector : IEquatable<IOn3fVector>, IComparable<IOn3fVector>
  {
    float x { get; }

    float y { get; }

    float z { get; }

    int MaximumCoordinateIndex();

    double MaximumCoordinate();

    double LengthSquared();

    double Length();

    /// <summary>
    /// Only the perpendicular test is offered. Unlike IOn3dVector, there is no IsParallelTo,
    /// MinimumCoordinate or IsValid.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsPerpendicularTo(IOn3fVector other);

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsPerpendicularTo(IOn3fVector other, double angle_tolerance);

    double Fuzz();
    double Fuzz(double arg1);

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsTiny();

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsTiny(double tiny_tol);

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsZero();

    [return: MarshalAs(UnmanagedType.U1)]
    bool Equals(IOn3fVector other);

    [return: MarshalAs(UnmanagedType.U1)]
    bool Equals(object obj);

    string ToString();

    int CompareTo(IOn3fVector other);
  }
}
