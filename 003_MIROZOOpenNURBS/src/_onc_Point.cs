using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Contains an interface to the ValueTypes.On2dPoint structure.
  /// </summary>
  public interface IOn2dPoint : IEquatable<IOn2dPoint>, IComparable<IOn2dPoint>
  {
    double x { get; }
    double y { get; }

    /// <summary>
    /// U1 marshals the result as a one-byte bool instead of the default four-byte Win32 BOOL.
    /// Dropping it changes the wire size of the return value.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValid();
    /// <summary>
    /// Works on the interface type, so any implementation of IOn2dPoint can be the argument, not
    /// only the value type named above.
    /// </summary>
    double DistanceTo(IOn2dPoint arg1);
    /// <summary>
    /// Returns a position among the coordinates, while MaximumCoordinate returns the value at that
    /// position.
    /// </summary>
    Int32 MaximumCoordinateIndex();
    double MaximumCoordinate();
    Int32 MinimumCoordinateIndex();
    double MinimumCoordinate();

    /// <summary>
    /// The 'new' re-declaration hides IEquatable&lt;IOn2dPoint&gt;.Equals so the U1 marshaling can
    /// be attached. Implementers satisfy both members with one method.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    new bool Equals(IOn2dPoint other);
    /// <summary>
    /// This hides object.Equals on the interface only for the same marshaling reason. Keep it
    /// consistent with the typed overload so both report the same equality.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    new bool Equals(object obj);
    string ToString();

    /// <summary>
    /// The usual IComparable sign rule applies: negative, zero or positive for less, equal or
    /// greater. It is re-declared with 'new' to sit alongside the hidden members.
    /// </summary>
    new int CompareTo(IOn2dPoint other);
  }

  /// <summary>
  /// Contains an interface to the ValueTypes.On2fPoint structure.
  /// </summary>
  public interface IOn2fPoint : IEquatable<IOn2fPoint>, IComparable<IOn2fPoint>
  {
    /// <summary>
    /// Members here are named X and Y in upper case, unlike the lower-case x and y on the
    /// double-precision types. Code written for one does not compile against the other.
    /// </summary>
    float X { get; }
    float Y { get; }

    /// <summary>
    /// The coordinates are float, but distances and maxima come back as double, so results are not
    /// rounded to float precision.
    /// </summary>
    double DistanceTo(IOn2fPoint arg1);
    Int32 MaximumCoordinateIndex();
    double MaximumCoordinate();

    [return: MarshalAs(UnmanagedType.U1)]
    new bool Equals(IOn2fPoint other);
    [return: MarshalAs(UnmanagedType.U1)]
    new bool Equals(object obj);
    string ToString();

    new int CompareTo(IOn2fPoint other);
  }

  /// <summary>
  /// Contains an interface to the ValueTypes.On3dPoint structure.
  /// </summary>
  public interface IOn3dPoint : IEquatable<IOn3dPoint>, IComparable<IOn3dPoint>
  {
    double x { get; }
    double y { get; }
    double z { get; }

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValid();
    double DistanceTo(IOn3dPoint arg1);
    Int32 MaximumCoordinateIndex();
    double MaximumCoordinate();
    Int32 MinimumCoordinateIndex();
    double MinimumCoordinate();
    /// <summary>
    /// There are two overloads: one with an explicit tolerance and one that takes none.
    /// </summary>
    double Fuzz();
    double Fuzz(double tolerance);

    [return: MarshalAs(UnmanagedType.U1)]
    new bool Equals(IOn3dPoint other);
    [return: MarshalAs(UnmanagedType.U1)]
    new bool Equals(object obj);
    string ToString();

    new int CompareTo(IOn3dPoint other);
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArray2dPoint class.
  /// </summary>
  [System.Reflection.DefaultMember("Item")]
  public interface IOn2dPointArray : IArrayOn2dPoint
  {
    /// <summary>
    /// boxmin and boxmax are arrays, which are reference types, so the results are written into the
    /// caller's arrays. Size them for the point's coordinates.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetBBox(double[] boxmin, double[] boxmax);

    /// <summary>
    /// bGrowBox is an int here, while the float vector array uses a marshaled bool for the same
    /// position. The two signatures are not interchangeable.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetBBox(double[] boxmin, double[] boxmax, int bGrowBox);
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArray2fPoint class.
  /// </summary>
  [System.Reflection.DefaultMember("Item")]
  public interface IOn2fPointArray : IArrayOn2fPoint
  {
    [return: MarshalAs(UnmanagedType.U1)]
    bool GetBBox(float[] boxmin, float[] boxmax);

    [return: MarshalAs(UnmanagedType.U1)]
    bool GetBBox(float[] boxmin, float[] boxmax, int bGrowBox);
  }
}
