/*
 * Declares only contracts: every member is abstract, so no state, logic or call order lives here
 * and all behaviour comes from the implementing classes. The interfaces extend one another, such
 * as IOnGeometry, IOnCurve and IOnSurface, so an implementer must also satisfy the inherited
 * members. Inputs are mostly taken as I-prefixed interfaces, while many results come back as
 * concrete On-prefixed types. Every bool that crosses a boundary is marshaled as a single byte.
 * Several indexers are renamed with IndexerName. Many queries hand back data through a ref or out
 * parameter alongside a bool return.
 */
namespace MIROZO.OpenNURBS
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// All properties expose only getters, so this contract gives no way to set a value. Each bool
    /// getter carries MarshalAs(U1), so interop sees it as one byte rather than the four-byte Win32
    /// BOOL default.
    /// </summary>
    public interface IOnMeshParameters 
    {
        /// <summary>
        /// The U1 attribute sits on the get accessor's return, not on the property itself. Any new
        /// bool property here needs the same accessor-level placement to keep the one-byte layout.
        /// </summary>
        bool m_bCustomSettings { [return: MarshalAs(UnmanagedType.U1)] get;}
        bool m_bComputeCurvature { [return: MarshalAs(UnmanagedType.U1)] get;}
        bool m_bSimplePlanes { [return: MarshalAs(UnmanagedType.U1)] get;}
        bool m_bRefine { [return: MarshalAs(UnmanagedType.U1)] get;}
        bool m_bJaggedSeams { [return: MarshalAs(UnmanagedType.U1)] get;}
        int m_texture_range { get;}
        double m_tolerance { get;}
        double m_relative_tolerance { get;}
        double m_min_tolerance { get;}
        double m_min_edge_length { get;}
        double m_max_edge_length { get;}
        double m_grid_aspect_ratio { get;}
        int m_grid_min_count { get;}
        int m_grid_max_count { get;}
        double m_grid_angle { get;}
        double m_grid_amplification { get;}
        double m_refine_angle { get;}
        int m_face_type { get;}
        /// <summary>
        /// The log is passed by ref, so the caller must hand in an assigned variable, and the
        /// implementation may replace the instance the caller holds.
        /// </summary>
        void Dump(ref OnTextLog test_log);
        /// <summary>
        /// This takes another instance through the interface rather than a concrete class, so any
        /// implementer can be compared against any other.
        /// </summary>
        int Compare(IOnMeshParameters arg1);
        [return: MarshalAs(UnmanagedType.U1)] bool Write(ref OnBinaryArchive arg1);
    }
    /// <summary>
    /// Triangle indices are read through the indexer and vertex indices through get_vi.
    /// vertex_count and triangle_count are separate getters.
    /// </summary>
    public interface IOnMeshPart 
    {
        /// <summary>
        /// IndexerName makes the compiled property "fi", so languages without C# indexer syntax
        /// call get_fi. A second indexer added to this interface would have to use the same name,
        /// or the compiler rejects it.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("fi")]
        int this[int index1] { get; }
        /// <summary>
        /// This is an ordinary method whose name only looks like an accessor. It is not tied to the
        /// indexer above and can be renamed independently.
        /// </summary>
        int get_vi(int index1);
        int vertex_count { get;}
        int triangle_count { get;}
    }
    public interface IOnMeshPartition 
    {
        int m_partition_max_vertex_count { get;}
        int m_partition_max_triangle_count { get;}
        /// <summary>
        /// The parts are exposed as one collection object, and the two count limits sit beside it
        /// as plain ints.
        /// </summary>
        IArrayOnMeshPart m_part { get;}
    }
    /// <summary>
    /// Element access comes in pairs of overloads: one takes a plain int index and one takes an
    /// IOnCOMPONENT_INDEX. The overload is picked by the static type of the argument.
    /// </summary>
    public interface IOnMeshTopology 
    {
        IOnMesh m_mesh { get;}
        IArrayint m_topv_map { get;}
        IArrayOnMeshTopologyVertex m_topv { get;}
        IArrayOnMeshTopologyEdge m_tope { get;}
        IArrayOnMeshTopologyFace m_topf { get;}
        [return: MarshalAs(UnmanagedType.U1)] bool IsValid();
        void Dump(ref OnTextLog arg1);
        int TopVertexCount();
        int TopEdgeCount();
        int TopFaceCount();
        OnMeshVertexRef VertexRef(int topv_index);
        OnMeshVertexRef VertexRef(IOnCOMPONENT_INDEX ci);
        OnMeshEdgeRef EdgeRef(int tope_index);
        OnMeshEdgeRef EdgeRef(IOnCOMPONENT_INDEX ci);
        OnMeshFaceRef FaceRef(int topf_index);
        OnMeshFaceRef FaceRef(IOnCOMPONENT_INDEX ci);
        On3fPoint TopVertexPoint(int topv_index);
        OnLine TopEdgeLine(int tope_index);
        int TopEdge(int arg1, int arg2);
        /// <summary>
        /// The int[] is passed by value, so the implementation can write into its elements but
        /// cannot replace or resize it. The caller must allocate an array of adequate length before
        /// the call.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)] bool GetTopFaceVertices(int arg1, int[] arg2);
        [return: MarshalAs(UnmanagedType.U1)] bool SortVertexEdges();
        /// <summary>
        /// This overload is separate from the parameterless SortVertexEdges above. Callers choose
        /// between them by whether they pass a vertex index.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)] bool SortVertexEdges(int topvi);
        [return: MarshalAs(UnmanagedType.U1)] bool TopVertexIsHidden(int topvi);
        [return: MarshalAs(UnmanagedType.U1)] bool TopEdgeIsHidden(int topei);
        [return: MarshalAs(UnmanagedType.U1)] bool TopFaceIsHidden(int topfi);
    }
    /// <summary>
    /// Face indices come from the m_topfi array, while m_topf_count is a separate int. Vertex
    /// indices come from the renamed indexer.
    /// </summary>
    public interface IOnMeshTopologyEdge 
    {
        int m_topf_count { get; }
        int[] m_topfi { get; }
        /// <summary>
        /// The indexer compiles to a property named m_topvi, so reflection and other languages see
        /// get_m_topvi and not the default Item.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("m_topvi")] 
        int this[int index1] { get; }
    }
    public interface IOnMeshTopologyFace 
    {
        /// <summary>
        /// The renamed indexer returns sbyte, a signed 8-bit value in the range -128 to 127. Edge
        /// indices come instead from the get_m_topei method.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("m_reve")]
        sbyte this[int index1] { get; }
        int get_m_topei(int index1);
        [return: MarshalAs(UnmanagedType.U1)] bool IsTriangle();
        [return: MarshalAs(UnmanagedType.U1)] bool IsQuad();
        [return: MarshalAs(UnmanagedType.U1)] bool IsValid();
    }
    /// <summary>
    /// The counts and the index arrays are exposed separately. Nothing in this contract ties each
    /// count to its array's Length.
    /// </summary>
    public interface IOnMeshTopologyVertex
    {
        int m_tope_count { get;}
        int[] m_topei { get;}
        int m_v_count { get;}
        int[] m_vi { get;}
    }
    /// <summary>
    /// This inherits the IOnGeometry contract. It offers the mesh, the mesh index and the topology
    /// index as separate getters, next to methods that return richer objects.
    /// </summary>
    public interface IOnMeshVertexRef : IOnGeometry 
    {
        IOnMesh m_mesh { get;}
        int m_mesh_vi { get;}
        int m_top_vi { get;}
        IOnMeshTopology MeshTopology();
        On3dPoint Point();
        IOnMeshTopologyVertex MeshTopologyVertex();
    }
    /// <summary>
    /// Curve, surface and cage members are declared together with a base and a zero-suffixed
    /// variant for each. The m_nurbs_cage0 getter returns IOnXform, so any code using it gets a
    /// transform interface and not a cage.
    /// </summary>
    public interface IOnMorphControl : IOnGeometry
    {
        int m_varient { get;}
        IOnNurbsCurve m_nurbs_curve0 { get;}
        IOnNurbsCurve m_nurbs_curve { get;}
        IOnNurbsSurface m_nurbs_surface0 { get;}
        IOnNurbsSurface m_nurbs_surface { get;}
        IOnXform m_nurbs_cage0 { get;}
        IOnNurbsCage m_nurbs_cage { get;}
        double m_sporh_tolerance { get;}
        bool m_sporh_bQuickPreview { [return: MarshalAs(UnmanagedType.U1)] get;}
        bool m_sporh_bPreserveStructure { [return: MarshalAs(UnmanagedType.U1)] get;}
        [return: MarshalAs(UnmanagedType.U1)] bool  IsRational();
        int CVCount(int dir);
        int CVCount();
        int Order(int dir);
        /// <summary>
        /// The cage morph is a ref parameter, so the caller supplies an assigned OnCageMorph that
        /// the implementation may fill in or replace. The bool is the only status reported.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)] bool GetCageMorph(ref OnCageMorph cage_morph);
        On3dPoint MorphPoint(IOn3dPoint point);
        [return: MarshalAs(UnmanagedType.U1)] bool IsIdentity(IOnBoundingBox bbox);
    }
    /// <summary>
    /// Per-direction data is read through methods that take a direction or index: get_m_order,
    /// get_m_cv_count and get_m_knot_capacity. The renamed indexer serves m_cv_stride, and
    /// m_cv_capacity is a single scalar.
    /// </summary>
    public interface IOnNurbsCage : IOnGeometry
    {
        int Dimension4 { get;}
        bool Rational { [return: MarshalAs(UnmanagedType.U1)] get;}
        int get_m_order(int index1);
        int get_m_cv_count(int index1);
        int get_m_knot_capacity(int index1);
        /// <summary>
        /// The indexer compiles as m_cv_stride, matching the same renamed indexer on
        /// IOnNurbsSurface.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("m_cv_stride")]
        int this[int index1] { get;}
        int m_cv_capacity { get;}
        [return: MarshalAs(UnmanagedType.U1)] bool IsParallelogram(double tolerance);
        OnInterval Domain(int dir);
        On3dPoint PointAt(IOn3dPoint rst);
        On3dPoint PointAt(double r, double s, double t);
        OnNurbsSurface IsoSurface(int dir, double c);
        /// <summary>
        /// This overload takes an existing OnNurbsSurface by value and returns one. Whether the
        /// returned object is that same instance is left to the implementation.
        /// </summary>
        OnNurbsSurface IsoSurface(int dir, double c, OnNurbsSurface srf);
        [return: MarshalAs(UnmanagedType.U1)] bool IsRational();
        int CVSize();
        int Order(int dir);
        int CVCount();
        int CVCount(int dir);
        int KnotCount(int dir);
        int Degree(int dir);
        OnEnumerations.point_style CVStyle();
        double Weight( int i, int j, int k);
        /// <summary>
        /// The two GetCV overloads differ only in the ref point type. The compiler picks On4dPoint
        /// or On3dPoint from the caller's variable, which must be definitely assigned before the
        /// call.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)] bool GetCV( int i, int j, int k, ref On4dPoint arg4);
        [return: MarshalAs(UnmanagedType.U1)] bool GetCV(int i, int j, int k, ref On3dPoint arg4);
        double Knot(int dir, int knot_index);
        [return: MarshalAs(UnmanagedType.U1)] bool IsClosed(int dir);
        [return: MarshalAs(UnmanagedType.U1)] bool IsPeriodic(int dir);
        [return: MarshalAs(UnmanagedType.U1)] bool IsSingular(int side);
        double GrevilleAbcissa( int dir, int gindex);
    }
    /// <summary>
    /// The scalar m_* getters and the matching methods both appear, for example m_order and
    /// Order(), or m_cv_count and CVCount(). This contract does not say whether each pair agrees.
    /// </summary>
    public interface IOnNurbsCurve : IOnCurve
    {
        int m_dim { get;}
        int m_is_rat { get;}
        int m_order { get;}
        int m_cv_count { get;}
        int m_knot_capacity { get;}
        int m_cv_stride { get;}
        int m_cv_capacity { get;}
        /// <summary>
        /// Both IsDuplicate overloads marshal the incoming bIgnoreParameterization flag as one byte
        /// too. The second overload adds an explicit tolerance.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)] bool IsDuplicate(IOnNurbsCurve other, [MarshalAs(UnmanagedType.U1)] bool bIgnoreParameterization);
        [return: MarshalAs(UnmanagedType.U1)] bool IsDuplicate(IOnNurbsCurve other, [MarshalAs(UnmanagedType.U1)] bool bIgnoreParameterization, double tolerance);
        int Dimension();
        [return: MarshalAs(UnmanagedType.U1)] bool IsDeformable();
        [return: MarshalAs(UnmanagedType.U1)] bool IsMorphable();
        [return: MarshalAs(UnmanagedType.U1)] bool IsRational();
        int CVSize();
        int Order();
        int CVCount();
        int KnotCount();
        OnEnumerations.point_style CVStyle();
        double Weight(int cv_index);
        /// <summary>
        /// There are three GetCV overloads. Two fill a ref point type, and the third takes a
        /// point_style and a ref double[] that the implementation may fill or swap for a different
        /// array.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)] bool GetCV(int cv_index, ref On4dPoint vertex_value);
        [return: MarshalAs(UnmanagedType.U1)] bool GetCV(int cv_index, ref On3dPoint vertex_value);
        [return: MarshalAs(UnmanagedType.U1)] bool GetCV(int cv_index, OnEnumerations.point_style style, ref double[] arg3);
        double Knot(int knot_index);
        int KnotMultiplicity(int knot_index);
        [return: MarshalAs(UnmanagedType.U1)] bool IsClamped();
        [return: MarshalAs(UnmanagedType.U1)] bool IsClamped(int end);
        double SuperfluousKnot(int end);
        double GrevilleAbcissa(int index);
        /// <summary>
        /// The array is passed by ref, so the implementation may allocate a new array and hand it
        /// back in the caller's variable. The caller does not need to pre-size it.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)] bool GetGrevilleAbcissae(ref double[] g);
        double ControlPolygonLength();
        [return: MarshalAs(UnmanagedType.U1)] bool ConvertSpanToBezier(int span_index, ref OnBezierCurve bezier);
        [return: MarshalAs(UnmanagedType.U1)] bool HasBezierSpans();
    }
    /// <summary>
    /// This mirrors the curve contract but indexes by direction. Per-direction order, count and
    /// knot capacity come from get_ methods, and stride comes from the renamed indexer.
    /// </summary>
    public interface IOnNurbsSurface : IOnSurface
    {
        int m_dim { get;}
        int m_is_rat { get;}
        int get_m_order(int index1);
        int get_m_cv_count(int index1);
        int get_m_knot_capacity(int index1);
        /// <summary>
        /// Like the cage, this indexer is emitted as m_cv_stride. A second indexer here would have
        /// to use that name as well.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("m_cv_stride")]
        int this[int index1] { get;}
        int m_cv_capacity { get;}
        [return: MarshalAs(UnmanagedType.U1)] bool IsDuplicate(IOnNurbsSurface other, [MarshalAs(UnmanagedType.U1)] bool bIgnoreParameterization);
        [return: MarshalAs(UnmanagedType.U1)] bool IsDuplicate(IOnNurbsSurface other, [MarshalAs(UnmanagedType.U1)] bool bIgnoreParameterization, double tolerance);
        int Dimension();
        [return: MarshalAs(UnmanagedType.U1)] bool IsDeformable();
        [return: MarshalAs(UnmanagedType.U1)] bool IsMorphable();
        double ControlPolygonLength(int dir);
        [return: MarshalAs(UnmanagedType.U1)] bool IsRational();
        int CVSize();
        int Order(int dir);
        int CVCount();
        int CVCount(int dir);
        int KnotCount(int dir);
        OnEnumerations.point_style CVStyle();
        double Weight( int i,  int j);
        [return: MarshalAs(UnmanagedType.U1)] bool GetCV(int i, int j, ref On4dPoint cv);
        [return: MarshalAs(UnmanagedType.U1)] bool GetCV(int i, int j, ref On3dPoint cv);
        double Knot(int dir, int knot_index);
        int KnotMultiplicity(int dir, int knot_index);
        [return: MarshalAs(UnmanagedType.U1)] bool IsClamped(int dir);
        [return: MarshalAs(UnmanagedType.U1)] bool IsClamped(int dir, int end);
        double SuperfluousKnot(int dir, int end);
        double GrevilleAbcissa(int dir, int cv_index);
        [return: MarshalAs(UnmanagedType.U1)] bool GetGrevilleAbcissae(int dir, ref double[] g);
        /// <summary>
        /// The Bezier surface is a ref parameter identified by two span indices, so the caller must
        /// pass an assigned variable.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)] bool ConvertSpanToBezier(int span_index0, int span_index1, ref OnBezierSurface bezier_surface);
    }
    /// <summary>
    /// Identity, geometry, component, point and snap data are all read-only getters. The
    /// m_runtime_sn getter is an unsigned 32-bit value.
    /// </summary>
    public interface IOnObjRef
    {
        System.Guid m_uuid { get;}
        IOnGeometry m_geometry { get;}
        IOnGeometry m_parent_geometry { get;}
        IOnCOMPONENT_INDEX m_component_index { get;}
        int m_geometry_type { get;}
        uint m_runtime_sn { get;}
        IOn3dPoint m_point { get;}
        OnEnumerations.osnap_mode m_osnap_mode { get;}
        IOnObjRefEvaluationParameter m_evp { get;}
        /// <summary>
        /// This returns an array of the concrete OnObjRef_IRefID class, not of the IOnObjRef_IRefID
        /// interface declared below. Code holding only the interface type cannot be stored in it.
        /// </summary>
        OnObjRef_IRefID[] m__iref { get;}
        [return: MarshalAs(UnmanagedType.U1)] bool Write(ref OnBinaryArchive arg1);
        int ProxyReferenceCount();
    }
    /// <summary>
    /// m_t values are read through get_m_t(index), while intervals come from the renamed indexer.
    /// </summary>
    public interface IOnObjRefEvaluationParameter
    {
        int m_t_type { get;}
        double get_m_t(int index1);
        /// <summary>
        /// The indexer compiles as m_s and returns IOnInterval.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("m_s")]
        IOnInterval this[int index1] { get;}
        IOnCOMPONENT_INDEX m_t_ci { get;}
        [return: MarshalAs(UnmanagedType.U1)] bool Write(ref OnBinaryArchive arg1);
    }
    public interface IOnObjRef_IRefID
    {
        System.Guid m_iref_uuid { get;}
        IOnXform m_iref_xform { get;}
        System.Guid m_idef_uuid { get;}
        int m_idef_geometry_index { get;}
        IOnXform m_geometry_xform { get;}
        IOnCOMPONENT_INDEX m_component_index { get;}
        IOnObjRefEvaluationParameter m_evp { get;}
        [return: MarshalAs(UnmanagedType.U1)] bool Write(ref OnBinaryArchive arg1);
    }
    /// <summary>
    /// These are the base object operations: validation, dumping, size and CRC, writing, type
    /// queries, user strings, duplication and class id.
    /// </summary>
    public interface IOnObject
    {
        /// <summary>
        /// IsValid has two overloads. The one taking a log passes it by value, unlike Dump, which
        /// takes its log by ref.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)] bool IsKindOf(IOnClassId pClassId);
        [return: MarshalAs(UnmanagedType.U1)] bool IsValid();
        [return: MarshalAs(UnmanagedType.U1)] bool IsValid(OnTextLog text_log);
        void Dump(ref OnTextLog arg1);
        uint SizeOf();
        uint DataCRC(uint current_remainder);
        [return: MarshalAs(UnmanagedType.U1)] bool Write(ref OnBinaryArchive binary_archive);
        OnEnumerations.object_type ObjectType();
        System.Guid ModelObjectId();
        [return: MarshalAs(UnmanagedType.U1)] bool SetUserString(string key, string string_value);
        /// <summary>
        /// The value comes back through a ref string, so the caller passes an assigned variable,
        /// and the bool return is the only indication besides the string itself.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)] bool GetUserString(string key, ref string string_value);
        /// <summary>
        /// The keys array is passed by ref, so the implementation can replace it with one of any
        /// length. The returned int sits alongside that array.
        /// </summary>
        int GetUserStringKeys(ref string[] user_string_keys);
        OnObject DuplicateOnObject();
        IOnClassId ClassId();
    }
    /// <summary>
    /// This extends IOnRenderingAttributes with mapping lookups and two shadow flags, each
    /// marshaled as one byte.
    /// </summary>
    public interface IOnObjectRenderingAttributes: IOnRenderingAttributes
    {
        IArrayOnMappingRef m_mappings { get;}
        bool m_bCastsShadows { [return: MarshalAs(UnmanagedType.U1)] get;}
        bool m_bReceivesShadows { [return: MarshalAs(UnmanagedType.U1)] get;}
        bool m_bReserved1 { [return: MarshalAs(UnmanagedType.U1)] get;}
        bool m_bReserved2 { [return: MarshalAs(UnmanagedType.U1)] get;}
        int Compare(IOnObjectRenderingAttributes other);
        [return: MarshalAs(UnmanagedType.U1)] bool Write(ref OnBinaryArchive archive);
        [return: MarshalAs(UnmanagedType.U1)] bool IsValid(OnTextLog text_log);
        /// <summary>
        /// The Guid arguments here are ref parameters, so a static readonly field such as
        /// Guid.Empty cannot be passed directly. Copy it into a local first.
        /// </summary>
        IOnMappingRef MappingRef(ref System.Guid plugin_id);
        IOnMappingChannel MappingChannel(ref System.Guid plugin_id, ref System.Guid mapping_id);
        /// <summary>
        /// This overload picks the channel by an int id instead of a second Guid, and the plugin
        /// Guid is still passed by ref.
        /// </summary>
        IOnMappingChannel MappingChannel(ref System.Guid plugin_id, int mapping_channel_id);
    }
    /// <summary>
    /// Through IOnSurfaceProxy this is a surface in its own right. It also exposes both its base
    /// surface and its offset function.
    /// </summary>
    public interface IOnOffsetSurface : IOnSurfaceProxy
    {
        IOnSurface BaseSurface();
        IOnOffsetSurfaceFunction OffsetFunction();
    }
    /// <summary>
    /// Offset points are read through per-index accessors beside a count: OffsetPointCount,
    /// OffsetSurfaceParameter(i) and OffsetDistance(i).
    /// </summary>
    public interface IOnOffsetSurfaceFunction
    {
        IOnSurface BaseSurface();
        [return: MarshalAs(UnmanagedType.U1)] bool SideTangency(int side);
        int OffsetPointCount();
        On2dPoint OffsetSurfaceParameter(int i);
        double OffsetDistance(int i);
        double DistanceAt(double s, double t);
        /// <summary>
        /// The value array is an out parameter, so the implementation must assign it on every
        /// return path and the caller need not initialise it.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)] bool EvaluateDistance(double s, double t, int num_der, out double[] value);
        On3dPoint PointAt(double s, double t);
    }
    public interface IOnOffsetSurfaceValue
    {
        double m_s { get;}
        double m_t { get;}
        double m_distance { get;}
        double m_radius { get;}
        int m_index { get;}
    }
    /// <summary>
    /// The two nested enums need C# 8 or later, which allows type declarations inside interfaces.
    /// </summary>
    public interface IOnOrdinateDimension2 : IOnAnnotation2
    {
        /// <summary>
        /// definition_pt_index (0) and leader_end_pt_index (1) are consecutive, and dim_pt_count is
        /// 2, one past the larger. text_pivot_pt and the two offset points are numbered 10000 and
        /// up, outside that 0..1 range.
        /// </summary>
        enum POINT_INDEX
        {
            offset_pt_1 = 10002,
            offset_pt_0 = 10001,
            leader_end_pt_index = 1,
            definition_pt_index = 0,
            text_pivot_pt = 10000,
            dim_pt_count = 2,
        }
        /// <summary>
        /// The x and y values are 0 and 1. m_direction, Direction() and ImpliedDirection() return
        /// int rather than this enum, so callers cast, for example (int)DIRECTION.y == 1.
        /// </summary>
        enum DIRECTION
        {
            y = 1,
            x = 0,
        }
        int m_direction { get;}
        double m_kink_offset_0 { get;}
        double m_kink_offset_1 { get;}
        On2dPoint Dim2dPoint(int point_index);
        On2dPoint Dim2dPoint(int point_index, double default_offset);
        On3dPoint Dim3dPoint(int point_index);
        On3dPoint Dim3dPoint(int point_index, double default_offset);
        int StyleIndex();
        int ImpliedDirection();
        int Direction();
        double KinkOffset(int index);
        /// <summary>
        /// The two input points come as interfaces, and both kink points come back through ref
        /// On2dPoint parameters that the caller must already have assigned.
        /// </summary>
        void CalcKinkPoints(IOn2dPoint p0, IOn2dPoint p1, int direction, double default_offset, ref On2dPoint k0, ref On2dPoint k1);
    }
    /// <summary>
    /// origin and GetOrigin() both return IOn3dPoint, as do the axis properties and getters. There
    /// are two ClosestPointTo overloads: one returns a point, and the other returns a bool and
    /// writes u and v through ref.
    /// </summary>
    public interface IOnPlane
    {
        IOn3dPoint origin { get;}
        IOn3dVector xaxis { get;}
        IOn3dVector yaxis { get;}
        IOn3dVector zaxis { get;}
        IOnPlaneEquation plane_equation { get;}
        [return: MarshalAs(UnmanagedType.U1)] bool IsValid();
        IOn3dPoint GetOrigin();
        IOn3dVector GetXaxis();
        IOn3dVector GetYaxis();
        IOn3dVector Normal();
        On3dPoint PointAt(double u, double v, double w);
        On3dPoint PointAt(double u, double v);
        OnLine IsoLine(int dir, double c);
        double DistanceTo(IOn3dPoint point);
        [return: MarshalAs(UnmanagedType.U1)] bool GetDistanceToBoundingBox(IOnBoundingBox box, ref double min, ref double max);
        On3dPoint ClosestPointTo(IOn3dPoint point);
        [return: MarshalAs(UnmanagedType.U1)] bool ClosestPointTo( IOn3dPoint world_point, ref double u, ref double v);
    }
    /// <summary>
    /// This inherits the IOn3dVector members and adds a Constant getter together with evaluation
    /// and bounding-box extremum methods.
    /// </summary>
    public interface IOnPlaneEquation : IOn3dVector
    {
        double Constant { get;}
        [return: MarshalAs(UnmanagedType.U1)] bool IsValid();
        double ValueAt(double x, double y, double z);
        /// <summary>
        /// The four ValueAt overloads are chosen at compile time by the argument's static type:
        /// three doubles, IOn3dVector, IOn4dPoint or IOn3dPoint.
        /// </summary>
        double ValueAt(IOn3dVector P);
        double ValueAt(IOn4dPoint P);
        double ValueAt(IOn3dPoint P);
        On3dPoint ClosestPointTo( IOn3dPoint point);
        double MinimumValueAt(IOnBoundingBox bbox);
        double MaximumValueAt(IOnBoundingBox bbox);
    }
    public interface IOnPlaneSurface : IOnSurface
    {
        IOnPlane m_plane { get;}
        int Dimension();
        OnInterval Extents(int dir);
    }
    /// <summary>
    /// Every member is a read-only getter except Write and Dump. The strings use default string
    /// marshaling, and the ints and Guid carry no range limits here.
    /// </summary>
    public interface IOnPlugInRef
    {
        System.Guid m_plugin_id { get;}
        int m_plugin_type { get;}
        int m_plugin_platform { get;}
        int m_plugin_sdk_version { get;}
        int m_plugin_sdk_service_release { get;}
        string m_plugin_name { get;}
        string m_plugin_version { get;}
        string m_plugin_filename { get;}
        string m_developer_organization { get;}
        string m_developer_address { get;}
        string m_developer_country { get;}
        string m_developer_phone { get;}
        string m_developer_email { get;}
        string m_developer_website { get;}
        string m_developer_updateurl { get;}
        string m_developer_fax { get;}
        [return: MarshalAs(UnmanagedType.U1)] bool Write(ref OnBinaryArchive file);
        void Dump(ref OnTextLog text_log);
    }
    public interface IOnPoint : IOnGeometry 
    {
        IOn3dPoint point { get;}
    }
    /// <summary>
    /// The points, normals, colours and hidden flags are exposed as separate collection objects,
    /// each name ending in 2. There is also a hidden count, a plane, a bounding box and a uint
    /// flags value.
    /// </summary>
    public interface IOnPointCloud : IOnGeometry
    {
        IOn3dPointArray Points2 { get;}
        IArrayOn3dVector Normals2 { get;}
        IArrayOnColor Colors2 { get;}
        IArraybool HiddenFlags2 { get;}
        int m_hidden_count { get;}
        IOnPlane m_plane { get;}
        IOnBoundingBox m_bbox { get;}
        uint m_flags { get;}
        On3dPoint Point(IOnCOMPONENT_INDEX ci);
        /// <summary>
        /// The index is written through a ref int, so the caller must initialise it. The overload
        /// below adds a maximum_distance limit.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)] bool GetClosestPoint(IOn3dPoint P, ref int closest_point_index);
        [return: MarshalAs(UnmanagedType.U1)] bool GetClosestPoint(IOn3dPoint P, ref int closest_point_index, double maximum_distance);
        int PointCount();
        [return: MarshalAs(UnmanagedType.U1)] bool IsOrdered();
        [return: MarshalAs(UnmanagedType.U1)] bool HasPlane();
        [return: MarshalAs(UnmanagedType.U1)] bool HasPointNormals();
        [return: MarshalAs(UnmanagedType.U1)] bool HasPointColors();
        int HiddenPointCount();
        [return: MarshalAs(UnmanagedType.U1)] bool PointIsHidden(int point_index);
    }
    /// <summary>
    /// Point(arg1, arg2) returns a point directly, while GetPoint writes to a ref On3dPoint and
    /// returns a bool.
    /// </summary>
    public interface IOnPointGrid : IOnGeometry
    {
        [return: MarshalAs(UnmanagedType.U1)] bool IsClosed(int dir);
        int PointCount();
        int PointCount(int dir);
        On3dPoint Point(int arg1, int arg2);
        int PointArrayStride(int arg1);
        [return: MarshalAs(UnmanagedType.U1)] bool GetPoint(int arg1, int arg2, ref On3dPoint arg3);
    }
    public partial interface IOnPolyCurve : IOnCurve
    {
        int Dimension();
        [return: MarshalAs(UnmanagedType.U1)] bool IsDeformable();
        [return: MarshalAs(UnmanagedType.U1)] bool IsMorphable();
        int Count();
        OnCurve SegmentCurve(int segment_index);
        double SegmentCurveParameter(double polycurve_parameter);
        double PolyCurveParameter(int segment_index, double segmentcurve_parameter);
        OnInterval SegmentDomain(int segment_index);
        int SegmentIndex( double polycurve_parameter);
        OnCurve FirstSegmentCurve();
        OnCurve LastSegmentCurve();
        int HasGap();
        [return: MarshalAs(UnmanagedType.U1)] bool IsNested();
	    /// <summary>
	    /// The snap flag is also marshaled as one byte on the way in, and the segment index comes
	    /// back through ref.
	    /// </summary>
	    [return: MarshalAs(UnmanagedType.U1)] bool ParameterSearch( double t, ref int index, [MarshalAs(UnmanagedType.U1)] bool bEnableSnap);
        /// <summary>
        /// Segments come back as an IOnCurve array here, while SegmentCurve, FirstSegmentCurve and
        /// LastSegmentCurve return concrete OnCurve.
        /// </summary>
        IOnCurve[] SegmentCurves();
        IArraydouble SegmentParameters();
    }
    /// <summary>
    /// DefaultMember("Item") tells reflection-based callers that Item is the default member. C#
    /// forbids this attribute on a type that declares an indexer, so no indexer may be added
    /// directly here.
    /// </summary>
    [System.Reflection.DefaultMember("Item")]
    public interface IOnPolyline : IOn3dPointArray
    {
        [return: MarshalAs(UnmanagedType.U1)] bool IsValid();
        [return: MarshalAs(UnmanagedType.U1)] bool IsValid(double tolerance);
        int PointCount();
        int SegmentCount();
        [return: MarshalAs(UnmanagedType.U1)] bool IsClosed();
        [return: MarshalAs(UnmanagedType.U1)] bool IsClosed(double tolerance);
        double Length();
        On3dVector SegmentDirection( int segment_index);
        On3dVector SegmentTangent( int segment_index);
        On3dPoint PointAt(double t);
        On3dVector DerivativeAt(double t);
        On3dVector TangentAt(double t);
        On3dPoint ClosestPointTo(IOn3dPoint test_point);
        [return: MarshalAs(UnmanagedType.U1)] bool ClosestPointTo(IOn3dPoint test_point, ref double t, int segment_index0, int segment_index1);
        /// <summary>
        /// There are two bool overloads. The shorter one writes only t through ref, and the longer
        /// one also takes two segment indices.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)] bool ClosestPointTo(IOn3dPoint test_point, ref double t);
    }
}
