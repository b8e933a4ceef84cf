namespace MIROZO.OpenNURBS {
  using System;
  using System.Runtime.InteropServices;

  /// <summary>
  /// Interface for ONX_API ON_Matrix type functionality.
  /// </summary>
  /// <remarks>
  /// Provide indexing to elements.
  /// </remarks>
  /// 
  public interface IOnMatrix
  {
    /// <summary>
    /// Returns the index element. (ON_Matrix[i,j])
    /// </summary>
    /// <param name="index1">Index of row.</param>
    /// <param name="index2">Index of column.</param>
    double get_m(int index1, int index2);
    /// <summary>
    /// Returns the index element. (ON_Matrix[i,j])
    /// </summary>
    double this[int index1, int index2] { get; }

    /// <summary>
    /// False when the matrix has no rows or columns set up.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValid();
    /// <summary>
    /// Nonzero only when RowCount() equals ColCount().
    /// </summary>
    int IsSquare();

    int RowCount();

    int ColCount();

    /// <summary>
    /// MinCount and MaxCount are the smaller and the larger of the row and column counts; for a 3x5
    /// matrix they are 3 and 5.
    /// </summary>
    int MinCount();

    int MaxCount();

    /// <summary>
    /// Backsolve.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool BackSolve(
      double zero_tolerance,
      int pt_dim,
      int Bsize,
      int Bpt_stride,
      double[] Bpt,
      int Xpt_stride,
      out double[] Xpt
    );

    /// <summary>
    /// Backsolve.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool BackSolve(
      double zero_tolerance,
      int Bsize,
      ArrayOn3dPoint B,
      out ArrayOn3dPoint X
    );


    /// <summary>
    /// True when every pair of rows has a zero dot product; the ortho-normal tests also need each
    /// length to be 1.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsRowOrthoganal();

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsRowOrthoNormal();

    /// <summary>
    /// The same tests as the row versions, but applied to the columns.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsColOrthoganal();

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsColOrthoNormal();
  }
}
