/*
 * Declares the read-only view of a 4x4 matrix. It offers whole-matrix and per-entry reads, shape
 * tests, rank and determinant, derived normal and mapping transforms, and products with a
 * homogeneous point.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a 4x4 transformation matrix.
  /// </summary>
  public interface IOnXform
  {
    double[,] matrix { get; }
    /// <summary>
    /// The same entries can be read three ways: through the matrix array, through get_m_xform, or
    /// through the two-index indexer.
    /// </summary>
    double get_m_xform(int index1, int index2);
    double this[int index1, int index2] { get; }
    [return: MarshalAs(UnmanagedType.U1)] bool IsValid();
    [return: MarshalAs(UnmanagedType.U1)] bool IsIdentity();
    [return: MarshalAs(UnmanagedType.U1)] bool IsIdentity(double zero_tolerance);
    [return: MarshalAs(UnmanagedType.U1)] bool IsTranslation(double zero_tolerance);
    [return: MarshalAs(UnmanagedType.U1)] bool IsZero();
    /// <summary>
    /// IsSimilarity returns an int, not a bool like the tests around it.
    /// </summary>
    int IsSimilarity();
    int Rank();
    double Determinant();
    double GetSurfaceNormalXform(ref OnXform N_xform);
    double GetMappingXforms(ref OnXform P_xform, ref OnXform N_xform);
    void ActOnLeft(double x, double y, double z, double w, ref On4dPoint ans);
    void ActOnRight(double x, double y, double z, double w, ref On4dPoint ans);
  }
}
