/*
 * Declares interfaces for 2D vectors in double and float precision, along with their array forms.
 * The vector interfaces expose coordinates, length, tolerance tests and equality and ordering.
 * Each array interface adds bounding-box queries to its base collection.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Contains an interface to the ValueTypes.On2dVector structure.
  /// </summary>
  public interface IOn2dVector : IEquatable<IOn2dVector>, IComparable<IOn2dVector>
  {
    double x { get; }
    double y { get; }

    [return: MarshalAs(UnmanagedType.U1)]
    Boolean IsValid();
    Int32 MaximumCoordinateIndex();
    double MaximumCoordinate();
    Int32 MinimumCoordinateIndex();
    double MinimumCoordinate();
    double LengthSquared();
    double Length();
    double WedgeProduct(IOn2dVector B);
    /// <summary>
    /// The parallel test returns an Int32, not a bool, so callers should not treat its result as a
    /// plain true or false.
    /// </summary>
    Int32 IsParallelTo(IOn2dVector other);
    Int32 IsParallelTo(IOn2dVector other, double angle_tolerance);
    [return: MarshalAs(UnmanagedType.U1)]
    Boolean IsPerpendicularTo(IOn2dVector other);
    [return: MarshalAs(UnmanagedType.U1)]
    Boolean IsPerpendicularTo(IOn2dVector other, double angle_tolerance);
    [return: MarshalAs(UnmanagedType.U1)]
    Boolean IsTiny();
    [return: MarshalAs(UnmanagedType.U1)]
    Boolean IsTiny(double tiny_tol);
    [return: MarshalAs(UnmanagedType.U1)]
    Boolean IsZero();

    /// <summary>
    /// new hides the Equals inherited from IEquatable; a single public method in the implementing
    /// type satisfies both declarations.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    new Boolean Equals(IOn2dVector other);
    [return: MarshalAs(UnmanagedType.U1)]
    new Boolean Equals(object obj);
    string ToString();

    new int CompareTo(IOn2dVector other);
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArray2dVector class.
  /// </summary>
  [System.Reflection.DefaultMember("Item")]
  public interface IOn2dVectorArray : IArrayOn2dVector
  {
    /// <summary>
    /// The two GetBBox overloads differ only by the bGrowBox argument, which here is an int.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetBBox(double[] boxmin, double[] boxmax);

    [return: MarshalAs(UnmanagedType.U1)]
    bool GetBBox(double[] boxmin, double[] boxmax, int bGrowBox);
  }

  /// <summary>
  /// Contains an interface to the ValueTypes.On2fVector structure.
  /// </summary>
  public interface IOn2fVector : IEquatable<IOn2fVector>, IComparable<IOn2fVector>
  {
    float x { get; }
    float y { get; }

    Int32 MaximumCoordinateIndex();
    double MaximumCoordinate();
    double LengthSquared();
    double Length();
    /// <summary>
    /// Reports success as a one-byte bool and returns the two computed values through the ref
    /// doubles arg3 and arg4.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    Boolean Decompose(IOn2fVector arg1, IOn2fVector arg2, ref double arg3, ref double arg4);
    Int32 IsParallelTo(IOn2fVector other);
    Int32 IsParallelTo(IOn2fVector other, double angle_tolerance);
    [return: MarshalAs(UnmanagedType.U1)]
    Boolean IsPerpendicularTo(IOn2fVector other);
    [return: MarshalAs(UnmanagedType.U1)]
    Boolean IsPerpendicularTo(IOn2fVector other, double angle_tolerance);
    [return: MarshalAs(UnmanagedType.U1)]
    Boolean IsTiny();
    [return: MarshalAs(UnmanagedType.U1)]
    Boolean IsTiny(double tiny_tol);
    [return: MarshalAs(UnmanagedType.U1)]
    Boolean IsZero();

    [return: MarshalAs(UnmanagedType.U1)]
    new Boolean Equals(IOn2fVector other);
    [return: MarshalAs(UnmanagedType.U1)]
    new Boolean Equals(object obj);
    string ToString();

    new int CompareTo(IOn2fVector other);
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArray2fVector class.
  /// </summary>
  [System.Reflection.DefaultMember("Item")]
  public interface IOn2fVectorArray : IArrayOn2fVector
  {
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetBBox(float[] boxmin, float[] boxmax);

    /// <summary>
    /// This float overload takes a one-byte marshalled bool for its third argument, whereas the
    /// double version takes an int.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetBBox(float[] boxmin, float[] boxmax, [MarshalAs(UnmanagedType.U1)] bool arg3);
  }
}
