namespace MIROZO.OpenNURBS.ValueTypes
{
  /// <summary>
  /// Interval ends copied out of a native interval.
  /// </summary>
  public struct Interval { public double T0, T1; }

  /// <summary>
  /// Copy of a native line: start and end point.
  /// </summary>
  public unsafe struct Line
  {
    public Point3d From, To;
    internal Line(ON_Line* p) { this = *(Line*)p; }
  }

  /// <summary>
  /// Copy of a native mesh face: four vertex indices; a triangle repeats its last one.
  /// </summary>
  public unsafe struct MeshFace
  {
    fixed int vi[4];
    internal MeshFace(ON_MeshFace* p) { this = *(MeshFace*)p; }
    public int this[int index] { get { return (uint)index < 4 ? vi[index] : throw new System.IndexOutOfRangeException(); } }
  }

  /// <summary>
  /// Copy of a native topology face: four edge indices, then four sides (1 when the edge runs
  /// against the face).
  /// </summary>
  public unsafe struct MeshTopologyFace
  {
    fixed int topei[4];
    fixed sbyte reve[4];
    internal MeshTopologyFace(ON_MeshTopologyFace* p) { this = *(MeshTopologyFace*)p; }
    public int get_TopEdgeIndex(int index) { return (uint)index < 4 ? topei[index] : throw new System.IndexOutOfRangeException(); }
    public sbyte this[int index] { get { return (uint)index < 4 ? reve[index] : throw new System.IndexOutOfRangeException(); } }
  }

  /// <summary>
  /// Plane N.X*x + N.Y*y + N.Z*z + D = 0.
  /// </summary>
  public struct PlaneEquation { public Vector3d N; public double D; }

  /// <summary>
  /// Copy of a native 4x4 transformation, row by row.
  /// </summary>
  public unsafe struct Xform
  {
    public fixed double m_xform[16];
    internal Xform(ON_Xform* p) { this = *(Xform*)p; }
  }

  /// <summary>
  /// Axis-aligned box from Min to Max.
  /// </summary>
  public struct BoundingBox { public Point3d Min, Max; }
}
