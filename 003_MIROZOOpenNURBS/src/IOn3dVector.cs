/*
 * A read-only view of a double-precision 3D vector, with queries for coordinates, length,
 * tolerance, tiny or zero, and parallel or perpendicular. Equality comes through IEquatable and
 * ordering through IComparable, so implementers can be sorted with Comparer<IOn3dVector>.Default.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn3dVector : IEquatable<IOn3dVector>, IComparable<IOn3dVector>
  {
    double x { get; }
    double y { get; }
    double z { get; }

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValid();

    int MaximumCoordinateIndex();

    double MaximumCoordinate();

    int MinimumCoordinateIndex();

    double MinimumCoordinate();

    double LengthSquared();

    double Length();

    /// <summary>
    /// Returns an int rather than a one-byte bool like IsPerpendicularTo, so callers compare the
    /// result as a number. The next overload adds an explicit angle tolerance.
    /// </summary>
    int IsParallelTo(IOn3dVector other);

    int IsParallelTo(IOn3dVector other, double angle_tolerance);

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsPerpendicularTo(IOn3dVector other);

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsPerpendicularTo(IOn3dVector other, double angle_tolerance);

    double Fuzz();

    double Fuzz(double tolerance);

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsTiny();

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsTiny(double tiny_tol);

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsZero();

    [return: MarshalAs(UnmanagedType.U1)]
    bool Equals(IOn3dVector other);

    /// <summary>
    /// Redeclared here, this member is met by the public Equals(object) that every class inherits
    /// from object.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool Equals(object obj);

    string ToString();

    /// <summary>
    /// Follows the IComparable contract: a negative, zero or positive result orders this vector
    /// before, equal to or after other.
    /// </summary>
    int CompareTo(IOn3dVector other);
  }
}
