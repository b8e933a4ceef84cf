namespace MIROZO.OpenNURBS {
  using System.Runtime.InteropServices;

  public interface IOnCOMPONENT_INDEX
  {

  /// <summary>
  /// Values are fixed integers shared with native code, so existing members must not be renumbered.
  /// </summary>
  public enum TYPE : int
  {
    /// <summary>
    /// Distinct from invalid_type: -1 and 0 are separate values.
    /// </summary>
    no_type = -1,

    //  Reserved      = 0  for invalid component index.
    invalid_type = 0,

    /// <summary>
    /// The dimension point types occupy 100 to 104.
    /// </summary>
    dim_text_point		= 104,  // m_vertex_index of ON_DimOrdinate = point of text
    dim_ordinate_point	= 103,  // m_vertex_index of ON_DimOrdinate
    dim_angular_point	= 102,	// m_vertex_index of ON_DimAngular
    dim_radial_point	= 101,	// m_vertex_index of ON_DimRadial
    dim_linear_point	= 100,	// m_vertex_index of ON_DimLinear

    //  ON_Group component indices
    group_member = 51,
    
    //  Point cloud component indices
    pointcloud_point = 41,
        
    //  ON_PolyCurve component indices
    polycurve_segment = 31,

    //  ON_InstanceRef component indices
    idef_part = 21,
    
    //  ON_Mesh component indices
    mesh_face = 14,
    /// <summary>
    /// Topology indices live in the 12 to 13 range beside the mesh types 11 and 14.
    /// </summary>
    meshtop_edge = 13,  // ON_MeshTopology component index
    meshtop_vertex = 12,  // ON_MeshTopology component index
    mesh_vertex = 11,

    //  ON_Brep component indices
    brep_loop = 5,
    /// <summary>
    /// Brep types occupy 1 to 5.
    /// </summary>
    brep_trim = 4,
    brep_face = 3,
    brep_edge = 2,
    brep_vertex = 1
  };
        
  TYPE m_type {get;}
  int m_index {get;}

  /// <summary>
  /// Every bool return here uses U1 so the one-byte native bool is read correctly.
  /// </summary>
  [return: MarshalAs(UnmanagedType.U1)]
  bool IsSet();


  [return: MarshalAs(UnmanagedType.U1)]
  bool IsMeshComponentIndex();


  [return: MarshalAs(UnmanagedType.U1)]
  bool IsBrepComponentIndex();


  [return: MarshalAs(UnmanagedType.U1)]
  bool IsIDefComponentIndex();
   
  [return: MarshalAs(UnmanagedType.U1)]
  bool IsPolyCurveComponentIndex();


  [return: MarshalAs(UnmanagedType.U1)]
  bool IsGroupMemberComponentIndex();
   
  [return: MarshalAs(UnmanagedType.U1)]
  bool IsPointCloudComponentIndex();


  [return: MarshalAs(UnmanagedType.U1)]
  bool IsAnnotationComponentIndex();

  }
}
