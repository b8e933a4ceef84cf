namespace MIROZO.OpenNURBS {
  using System.Runtime.InteropServices;

  /// <summary>
  /// Interface for ONX_API ON_MeshFace type functionality.
  /// </summary>
  /// 
  public interface IOnMeshFace
  {
    /// <summary>
    /// Returns the index element.
    /// </summary>
    [System.Runtime.CompilerServices.IndexerName("vi")]
    int this[int index1] { get; }
    /// <summary>
    /// A face has four vertex slots; the last two slots being equal marks a triangle.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsTriangle();

    /// <summary>
    /// A quad is a face whose four vertex indices are all different.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsQuad();

    /// <summary>
    /// arg1 is the mesh vertex count; every index must be at least 0 and below it.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsValid(int arg1);
  }
}
