/*
 * Declares the read-only surface of a texture mapping. It covers the mapping's identity, kind and
 * projection, three transforms, and getters for its plane, cylinder, sphere or box. It also has
 * point evaluators, matching tests against a tag or mesh, and mesh texture-coordinate getters.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a texture mapping; the enum values are the native ones.
  /// </summary>
  public interface IOnTextureMapping : IOnObject
  {
    /// <summary>
    /// Members take their integer values from their order, starting at 0, so no_mapping is 0 and
    /// box_mapping is 5; inserting or reordering a member shifts every value after it.
    /// </summary>
    public enum TYPE { no_mapping, srfp_mapping, plane_mapping, cylinder_mapping, sphere_mapping, box_mapping, mesh_mapping_primitive, srf_mapping_primitive, brep_mapping_primitive }
    /// <summary>
    /// no_projection is 0, clspt_projection 1 and ray_projection 2.
    /// </summary>
    public enum PROJECTION { no_projection, clspt_projection, ray_projection }
    /// <summary>
    /// single is 0 and divided is 1.
    /// </summary>
    public enum TEXTURE_SPACE { single, divided }

    System.Guid m_mapping_id { get; }
    int m_mapping_index { get; }
    string m_mapping_name { get; }
    TYPE m_type { get; }
    PROJECTION m_projection { get; }
    TEXTURE_SPACE m_texture_space { get; }
    bool m_bCapped { get; }
    /// <summary>
    /// The three transforms are exposed only as read-only IOnXform views.
    /// </summary>
    IOnXform m_Pxyz { get; }
    IOnXform m_Nxyz { get; }
    IOnXform m_uvw { get; }
    bool RequiresVertexNormals();
    bool IsPeriodic();
    /// <summary>
    /// The plane and box getters share one shape, a plane plus three intervals, all passed by ref
    /// so the method may replace the objects held in the caller's variables.
    /// </summary>
    bool GetMappingPlane(ref OnPlane plane, ref OnInterval dx, ref OnInterval dy, ref OnInterval dz);
    bool GetMappingCylinder(ref OnCylinder cylinder);
    bool GetMappingSphere(ref OnSphere sphere);
    bool GetMappingBox(ref OnPlane plane, ref OnInterval dx, ref OnInterval dy, ref OnInterval dz);
    /// <summary>
    /// P and N arrive as read-only views while T is the mutable On3dPoint, so of the arguments only
    /// T can carry a result back; the int return is separate from it.
    /// </summary>
    int EvaluatePlaneMapping(IOn3dPoint P, IOn3dVector N, On3dPoint T);
    int EvaluateSphereMapping(IOn3dPoint P, IOn3dVector N, On3dPoint T);
    int EvaluateCylinderMapping(IOn3dPoint P, IOn3dVector N, On3dPoint T);
    int EvaluateBoxMapping(IOn3dPoint P, IOn3dVector N, On3dPoint T);
    /// <summary>
    /// Four overloads: by mapping tag or by mesh, each with or without an object transform.
    /// </summary>
    bool HasMatchingTextureCoordinates(IOnMappingTag tag);
    bool HasMatchingTextureCoordinates(IOnMappingTag tag, IOnXform object_xform);
    bool HasMatchingTextureCoordinates(IOnMesh mesh);
    bool HasMatchingTextureCoordinates(IOnMesh mesh, IOnXform object_xform);
    /// <summary>
    /// Eight overloads: T holds 2D float points in the first four and 3D float points in the last
    /// four. Within each group every overload adds one trailing parameter, first mesh_xform, then
    /// bLazy, then Tside.
    /// </summary>
    bool GetTextureCoordinates(IOnMesh mesh, ref ArrayOn2fPoint T);
    bool GetTextureCoordinates(IOnMesh mesh, ref ArrayOn2fPoint T, IOnXform mesh_xform);
    bool GetTextureCoordinates(IOnMesh mesh, ref ArrayOn2fPoint T, IOnXform mesh_xform, bool bLazy);
    bool GetTextureCoordinates(IOnMesh mesh, ref ArrayOn2fPoint T, IOnXform mesh_xform, bool bLazy, Arrayint Tside);
    bool GetTextureCoordinates(IOnMesh mesh, ref ArrayOn3fPoint T);
    bool GetTextureCoordinates(IOnMesh mesh, ref ArrayOn3fPoint T, IOnXform mesh_xform);
    bool GetTextureCoordinates(IOnMesh mesh, ref ArrayOn3fPoint T, IOnXform mesh_xform, bool bLazy);
    bool GetTextureCoordinates(IOnMesh mesh, ref ArrayOn3fPoint T, IOnXform mesh_xform, bool bLazy, Arrayint Tside);
    uint MappingCRC();
  }
}
