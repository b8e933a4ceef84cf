// Part of the replacement of the native openNURBS layer: array headers (ON_SimpleArray/ON_ClassArray/ON_ObjectArray, 16 bytes).
// +0 tag, +4 handle of the element buffer (m_a), +8 m_count, +12 m_capacity; NativeArray does the array work.
global using GroupIdBuffer = IntArrayNative;
global using NativeIntersectionEvent = NativeXEventArray;
using System.Runtime.InteropServices;

[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ClippingPlaneData
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  /// <summary>
  /// The element buffer is held as an int handle in m_a_h and turned into a pointer through
  /// Handles.Ptr and Handles.Of, where openNURBS arrays keep a raw T* m_a; every header struct in
  /// this file follows the same pattern.
  /// </summary>
  public ON_ClippingPlane* m_a { get => Handles.Ptr<ON_ClippingPlane>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ConstructionPlaneNative
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_3dmConstructionPlane* m_a { get => Handles.Ptr<ON_3dmConstructionPlane>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct IntArrayNative
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public int* m_a { get => Handles.Ptr<int>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct MappingRefNative
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_MappingRef* m_a { get => Handles.Ptr<ON_MappingRef>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct MaterialRefNative
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_MaterialRef* m_a { get => Handles.Ptr<ON_MaterialRef>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeArrayHeader
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public byte* m_a { get => Handles.Ptr<byte>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeArrayOn3dPoint
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_3dPoint* m_a { get => Handles.Ptr<ON_3dPoint>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeBoolArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public bool* m_a { get => Handles.Ptr<bool>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeClippingPlane
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_ClippingPlaneInfo* m_a { get => Handles.Ptr<ON_ClippingPlaneInfo>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeColorArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_Color* m_a { get => Handles.Ptr<ON_Color>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeDoubleArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public double* m_a { get => Handles.Ptr<double>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeEdgeArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_MeshTopologyEdge* m_a { get => Handles.Ptr<ON_MeshTopologyEdge>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeFaceArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_MeshTopologyFace* m_a { get => Handles.Ptr<ON_MeshTopologyFace>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeHatchLineArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_HatchLine* m_a { get => Handles.Ptr<ON_HatchLine>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeXEventArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_X_EVENT* m_a { get => Handles.Ptr<ON_X_EVENT>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeInterval
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_Interval* m_a { get => Handles.Ptr<ON_Interval>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeLightArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_Light* m_a { get => Handles.Ptr<ON_Light>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeLineArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_Line* m_a { get => Handles.Ptr<ON_Line>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeLinetypeSegmentArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_LinetypeSegment* m_a { get => Handles.Ptr<ON_LinetypeSegment>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeMappingChannelArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_MappingChannel* m_a { get => Handles.Ptr<ON_MappingChannel>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeMeshTopologyVertexArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_MeshTopologyVertex* m_a { get => Handles.Ptr<ON_MeshTopologyVertex>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeObjRefArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_ObjRef* m_a { get => Handles.Ptr<ON_ObjRef>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeOn2dPointArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_2dPoint* m_a { get => Handles.Ptr<ON_2dPoint>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeOn4dPointArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_4dPoint* m_a { get => Handles.Ptr<ON_4dPoint>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativePlaneEquationArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_PlaneEquation* m_a { get => Handles.Ptr<ON_PlaneEquation>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativePoint2fArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_2fPoint* m_a { get => Handles.Ptr<ON_2fPoint>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativePoint3fArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_3fPoint* m_a { get => Handles.Ptr<ON_3fPoint>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativePoint4fArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_4fPoint* m_a { get => Handles.Ptr<ON_4fPoint>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeSurfaceCurvatureArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_SurfaceCurvature* m_a { get => Handles.Ptr<ON_SurfaceCurvature>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeTextureArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_Texture* m_a { get => Handles.Ptr<ON_Texture>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeTextureArrayBase
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_Texture* m_a { get => Handles.Ptr<ON_Texture>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeTextureCoordinatesArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_TextureCoordinates* m_a { get => Handles.Ptr<ON_TextureCoordinates>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeTrimPointArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_BrepTrimPoint* m_a { get => Handles.Ptr<ON_BrepTrimPoint>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeVector2dArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_2dVector* m_a { get => Handles.Ptr<ON_2dVector>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeVector2fArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_2fVector* m_a { get => Handles.Ptr<ON_2fVector>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeVector3dArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_3dVector* m_a { get => Handles.Ptr<ON_3dVector>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeVector3fArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_3fVector* m_a { get => Handles.Ptr<ON_3fVector>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeXformArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_Xform* m_a { get => Handles.Ptr<ON_Xform>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct Native3dmViewArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_3dmView* m_a { get => Handles.Ptr<ON_3dmView>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeUuidIndexArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_UuidIndex* m_a { get => Handles.Ptr<ON_UuidIndex>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_2dPointArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_2dPoint* m_a { get => Handles.Ptr<ON_2dPoint>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_2dVectorArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_2dVector* m_a { get => Handles.Ptr<ON_2dVector>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_2fPointArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_2fPoint* m_a { get => Handles.Ptr<ON_2fPoint>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_2fVectorArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_2fVector* m_a { get => Handles.Ptr<ON_2fVector>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_3dPointArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_3dPoint* m_a { get => Handles.Ptr<ON_3dPoint>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_Polyline
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_3dPoint* m_a { get => Handles.Ptr<ON_3dPoint>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_3dVectorArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_3dVector* m_a { get => Handles.Ptr<ON_3dVector>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_3fPointArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_3fPoint* m_a { get => Handles.Ptr<ON_3fPoint>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_3fVectorArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_3fVector* m_a { get => Handles.Ptr<ON_3fVector>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_4dPointArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_4dPoint* m_a { get => Handles.Ptr<ON_4dPoint>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_4fPointArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_4fPoint* m_a { get => Handles.Ptr<ON_4fPoint>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct MeshFaceNative
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_MeshFace* m_a { get => Handles.Ptr<ON_MeshFace>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct MeshPartNative
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_MeshPart* m_a { get => Handles.Ptr<ON_MeshPart>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_BrepVertexArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_BrepVertex* m_a { get => Handles.Ptr<ON_BrepVertex>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct VertexArrayNative
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_BrepVertex* m_a { get => Handles.Ptr<ON_BrepVertex>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_BrepEdgeArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_BrepEdge* m_a { get => Handles.Ptr<ON_BrepEdge>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeEdgeArray2
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_BrepEdge* m_a { get => Handles.Ptr<ON_BrepEdge>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_BrepTrimArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_BrepTrim* m_a { get => Handles.Ptr<ON_BrepTrim>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeTrimArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_BrepTrim* m_a { get => Handles.Ptr<ON_BrepTrim>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeLoopArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_BrepLoop* m_a { get => Handles.Ptr<ON_BrepLoop>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_BrepFaceSideArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_BrepFaceSide* m_a { get => Handles.Ptr<ON_BrepFaceSide>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct FaceSideArrayHeader
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_BrepFaceSide* m_a { get => Handles.Ptr<ON_BrepFaceSide>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_BrepRegionArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_BrepRegion* m_a { get => Handles.Ptr<ON_BrepRegion>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct RegionArrayHeader
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public ON_BrepRegion* m_a { get => Handles.Ptr<ON_BrepRegion>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_CurveArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  /// <summary>
  /// Elements are ints here, where openNURBS ON_CurveArray is an ON_SimpleArray of ON_Curve
  /// pointers.
  /// </summary>
  public int* m_a { get => Handles.Ptr<int>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct CurveArrayLayout
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public int* m_a { get => Handles.Ptr<int>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_SurfaceArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  /// <summary>
  /// Elements are ints here, where openNURBS ON_SurfaceArray is an ON_SimpleArray of ON_Surface
  /// pointers.
  /// </summary>
  public int* m_a { get => Handles.Ptr<int>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct NativeSurfaceArray
{ [FieldOffset(4)] public int m_a_h; [FieldOffset(8)] public int m_count; [FieldOffset(12)] public int m_capacity;
  public int* m_a { get => Handles.Ptr<int>(m_a_h); set => m_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_BrepFaceArray
{ [FieldOffset(4)] public int M_a_h; [FieldOffset(8)] public int M_count; [FieldOffset(12)] public int M_capacity;
  /// <summary>
  /// The members are spelled M_a, M_count and M_capacity here (also in ON_BrepLoopArray below), not
  /// m_a, m_count and m_capacity as on the openNURBS arrays, so code written against the library's
  /// names will not find them.
  /// </summary>
  public ON_BrepFace* M_a { get => Handles.Ptr<ON_BrepFace>(M_a_h); set => M_a_h = Handles.Of(value); } }
[StructLayout(LayoutKind.Explicit, Size = 16)] internal unsafe partial struct ON_BrepLoopArray
{ [FieldOffset(4)] public int M_a_h; [FieldOffset(8)] public int M_count; [FieldOffset(12)] public int M_capacity;
  public ON_BrepLoop* M_a { get => Handles.Ptr<ON_BrepLoop>(M_a_h); set => M_a_h = Handles.Of(value); } }

unsafe partial struct NativeColorArray
{
    public void Append(ON_Color* x) { fixed (void* a = &this) NativeArray.Append(a, 4, x); }
    public void Insert(int i, ON_Color* x) { fixed (void* a = &this) NativeArray.Insert(a, 4, i, x); }
    public void Reverse() { fixed (void* a = &this) NativeArray.Reverse(a, 4); }
    public void SetCapacity(int n) { fixed (void* a = &this) NativeArray.SetCapacity(a, 4, n); }
    public int Search(ON_Color* x) { fixed (void* a = &this) return NativeArray.Search(a, 4, x); }
}
unsafe partial struct NativeClippingPlane
{
    public void Append(ON_ClippingPlaneInfo x) { fixed (void* a = &this) NativeArray.Append(a, sizeof(ON_ClippingPlaneInfo), &x); }
    public void Insert(int i, ON_ClippingPlaneInfo x) { fixed (void* a = &this) NativeArray.Insert(a, sizeof(ON_ClippingPlaneInfo), i, &x); }
    public void _Reserve(int n) { fixed (void* a = &this) NativeArray.SetCapacity(a, sizeof(ON_ClippingPlaneInfo), n); }
    public void _Reverse() { fixed (void* a = &this) NativeArray.Reverse(a, sizeof(ON_ClippingPlaneInfo)); }
}
unsafe partial struct NativeLineArray
{
    public void Append(ON_Line x) { fixed (void* a = &this) NativeArray.Append(a, sizeof(ON_Line), &x); }
    public void Insert(int i, ON_Line x) { fixed (void* a = &this) NativeArray.Insert(a, sizeof(ON_Line), i, &x); }
    public void _Reserve(int n) { fixed (void* a = &this) NativeArray.SetCapacity(a, sizeof(ON_Line), n); }
    public void _Reverse() { fixed (void* a = &this) NativeArray.Reverse(a, sizeof(ON_Line)); }
}
