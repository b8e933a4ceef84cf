using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Topological face that acts as a surface proxy for brep.Surfaces[SurfaceIndex], bounded by the
  /// loops in LoopIndices.
  /// </summary>
  public interface IOnBrepFace : IOnSurfaceProxy
  {
    /// <summary>
    /// Index of the face in the parent brep's face array.
    /// </summary>
    int m_face_index { get; }

    /// <summary>
    /// Indices of the brep loop in the loop array.
    ///   0 &lt;= li  &lt; brep.Loops.Count() is required.
    /// </summary>
    IArrayint LoopIndices { get; }

    /// <summary>
    /// Index of the brep surface in the surface array.
    ///   0 &lt;= si  &lt; brep.Surfaces.Count() is required.
    /// </summary>
    int SurfaceIndex { get; }

    /// <summary>
    /// If true, the face's orientation with respect to the surface's 
    /// natural orientation is reversed; i.e., face's outward normal
    /// is the negative of the surface normal evalutated at a 
    /// point (u,v).
    /// </summary>
    bool Reversed { [return: MarshalAs(UnmanagedType.U1)] get;}

    /// <summary>
    /// Value passed to ON_Mesh::FaceMaterialChannel for meshing.
    /// </summary>
    int m_face_material_channel { get; }

    /// <summary>
    /// Face's user set UUID
    /// </summary>
    Guid m_face_uuid { get;}

    /// <returns>
    /// Parent "face to brep" relationship.
    /// </returns>
    OnBrep Brep();

    /// <returns>
    /// The ON_BrepLoop corresponding to the LoopIndices[fli] element.
    /// </returns>
    /// <param name="fli">
    /// Identifies the loop to retrieve by alocating a position in the 
    /// LoopIndices array.
    /// </param>
    OnBrepLoop Loop(int fli);

    /// <summary>
    /// Number of entries in LoopIndices, so valid fli values run from 0 to LoopCount()-1.
    /// </summary>
    int LoopCount();

    /// <summary>
    /// If a face contains more than one loop, the first loop must be the outer loop.
    /// </summary>
    OnBrepLoop OuterLoop();

    /// <summary>
    /// Returns a side of the face.
    /// </summary>
    /// <param name="dir">
    /// 0 querys the side in the direction of the surface normal.
    /// 1 querys the side opposite to the direction of surface normal.
    /// </param>
    OnBrepFaceSide FaceSide(int dir);

    /// <returns>
    /// Component index of the face.
    /// </returns>
    OnCOMPONENT_INDEX ComponentIndex();

    /// <summary>
    /// Gets the face's mesh of the specified type.
    /// </summary>
    /// <param name="mesh_type"> which mesh is wished.</param>
    /// <returns>  the mesh of the specified type.</returns>
    IOnMesh Mesh(OnEnumerations.mesh_type mesh_type);

    /// <returns>
    /// The index of the underlying surface.
    /// </returns>
    int SurfaceIndexOf();

    /// <returns>
    /// Pointer to the underlying surface.
    /// </returns>
    IOnSurface SurfaceOf();
  }
}
