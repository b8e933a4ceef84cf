// Part of the replacement of the native openNURBS layer: dynamic arrays.
using System;

static unsafe partial class OnNative
{
    public static void ON_SimpleArray_Destroy(void* a) => NativeArray.SetCapacity(a, 1, 0);
    public static int ON_SimpleArray_Search(void* a, void* b, int c) => NativeArray.Search(a, c, b);
    public static int ON_2fVectorArray_BinarySearch(NativeVector2fArray* a, ON_2fVector* b, bool c) => PointList.BinarySearch(a, b, c, 2, 4);
    public static void ON_SimpleArray_Copy(void* a, void* b, int c) => NativeArray.Copy(a, b, c);
    public static void Array_ON_3dmConstructionPlane_Remove(ConstructionPlaneNative* a, int b) => ClassArray.CPlane.Remove(a, b);
    public static void Array_ON_3dmConstructionPlane_Empty(ConstructionPlaneNative* a) => ClassArray.CPlane.Empty(a);
    public static void Array_ON_3dmConstructionPlane_Reverse(ConstructionPlaneNative* a) => NativeArray.Reverse(a, sizeof(ON_3dmConstructionPlane));
    public static void Array_ON_3dmConstructionPlane_Swap(ConstructionPlaneNative* a, int b, int c) => NativeArray.Swap(a, sizeof(ON_3dmConstructionPlane), b, c);
    public static void Array_ON_3dmConstructionPlane_Zero(ConstructionPlaneNative* a) => ClassArray.CPlane.Zero(a);
    public static void Array_ON_3dmConstructionPlane_SetCapacity(ConstructionPlaneNative* a, int b) => ClassArray.CPlane.SetCapacity(a, b);
    public static void Array_ON_3dmConstructionPlane_Append_const(ConstructionPlaneNative* a, ON_3dmConstructionPlane* b) => ClassArray.CPlane.Append(a, b);
    public static void Array_ON_3dmConstructionPlane_Insert_const(ConstructionPlaneNative* a, int b, ON_3dmConstructionPlane* c) => ClassArray.CPlane.Insert(a, b, c);
    public static void ON_SimpleArray_PlaneEquation_Reverse(NativePlaneEquationArray* a) => NativeArray.Reverse(a, sizeof(ON_PlaneEquation));
    public static void ON_SimpleArray_PlaneEquation_Reserve(NativePlaneEquationArray* a, int b) => NativeArray.SetCapacity(a, sizeof(ON_PlaneEquation), b);
    public static void ON_SimpleArray_PlaneEquation_Append(NativePlaneEquationArray* a, ON_PlaneEquation* b) => NativeArray.Append(a, sizeof(ON_PlaneEquation), b);
    public static void ON_SimpleArray_PlaneEquation_Insert(NativePlaneEquationArray* a, int b, ON_PlaneEquation* c) => NativeArray.Insert(a, sizeof(ON_PlaneEquation), b, c);
    public static int NativeColorArray_BinarySearch(NativeColorArray* a, ON_Color* b, bool c) => PointList.BinarySearch(a, b, c, 1, 0);
    public static void NativeHatchLineArray_set_m_lines(NativeHatchLineArray* a, NativeHatchLineArray* b) => ClassArray.HatchLine.Copy(a, b);
    public static void Array_ON_Interval_Reverse(NativeInterval* a) => NativeArray.Reverse(a, sizeof(ON_Interval));
    public static void Array_ON_Interval_SetCapacity(NativeInterval* a, int b) => NativeArray.SetCapacity(a, sizeof(ON_Interval), b);
    public static ON_Interval* Array_ON_Interval_Append_const(NativeInterval* a) => (ON_Interval*)NativeArray.AppendNew(a, sizeof(ON_Interval));
    public static void Array_ON_Interval_Append_const(NativeInterval* a, ON_Interval* b) => NativeArray.Append(a, sizeof(ON_Interval), b);
    public static void Array_ON_Interval_Insert_const(NativeInterval* a, int b, ON_Interval* c) => NativeArray.Insert(a, sizeof(ON_Interval), b, c);
    public static void ON_SimpleArray_LinetypeSegment_Reverse(NativeLinetypeSegmentArray* a) => NativeArray.Reverse(a, sizeof(ON_LinetypeSegment));
    public static void ON_SimpleArray_LinetypeSegment_Reserve(NativeLinetypeSegmentArray* a, int b) => NativeArray.SetCapacity(a, sizeof(ON_LinetypeSegment), b);
    public static void ON_SimpleArray_LinetypeSegment_Append(NativeLinetypeSegmentArray* a, ON_LinetypeSegment* b) => NativeArray.Append(a, sizeof(ON_LinetypeSegment), b);
    public static void ON_SimpleArray_LinetypeSegment_Insert(NativeLinetypeSegmentArray* a, int b, ON_LinetypeSegment* c) => NativeArray.Insert(a, sizeof(ON_LinetypeSegment), b, c);
    public static void Array_ON_MappingRef_Remove(MappingRefNative* a, int b) => ClassArray.MappingRef.Remove(a, b);
    public static void Array_ON_MappingRef_Empty(MappingRefNative* a) => ClassArray.MappingRef.Empty(a);
    public static void Array_ON_MappingRef_Reverse(MappingRefNative* a) => NativeArray.Reverse(a, sizeof(ON_MappingRef));
    public static void Array_ON_MappingRef_Swap(MappingRefNative* a, int b, int c) => NativeArray.Swap(a, sizeof(ON_MappingRef), b, c);
    public static void Array_ON_MappingRef_Zero(MappingRefNative* a) => ClassArray.MappingRef.Zero(a);
    public static void Array_ON_MappingRef_SetCapacity(MappingRefNative* a, int b) => ClassArray.MappingRef.SetCapacity(a, b);
    public static void Array_ON_MappingRef_Append_const(MappingRefNative* a, ON_MappingRef* b) => ClassArray.MappingRef.Append(a, b);
    public static void Array_ON_MappingRef_Insert_const(MappingRefNative* a, int b, ON_MappingRef* c) => ClassArray.MappingRef.Insert(a, b, c);
    public static int ON_4dPointArray_BinarySearch(NativeOn4dPointArray* a, ON_4dPoint* b, bool c) => PointList.BinarySearch(a, b, c, 4, 8);
    public static int ON_2dPointArray_BinarySearch(NativeOn2dPointArray* a, ON_2dPoint* b, bool c) => PointList.BinarySearch(a, b, c, 2, 8);
    public static int ON_3dVectorArray_BinarySearch(NativeVector3dArray* a, ON_3dVector* b, bool c) => PointList.BinarySearch(a, b, c, 3, 8);
    public static void ON_MeshTopologyFaceArray_Reverse(NativeFaceArray* a) => NativeArray.Reverse(a, sizeof(ON_MeshTopologyFace));
    public static void ON_MeshTopologyFaceArray_SetCapacity(NativeFaceArray* a, int b) => NativeArray.SetCapacity(a, sizeof(ON_MeshTopologyFace), b);
    public static ON_MeshTopologyFace* ON_MeshTopologyFaceArray_AppendNew(NativeFaceArray* a) => (ON_MeshTopologyFace*)NativeArray.AppendNew(a, sizeof(ON_MeshTopologyFace));
    public static void ON_MeshTopologyFaceArray_Append(NativeFaceArray* a, ON_MeshTopologyFace* b) => NativeArray.Append(a, sizeof(ON_MeshTopologyFace), b);
    public static void ON_MeshTopologyFaceArray_Insert(NativeFaceArray* a, int b, ON_MeshTopologyFace* c) => NativeArray.Insert(a, sizeof(ON_MeshTopologyFace), b, c);
    public static void ON_4dPointArray_ObjNS_PolynomialCurve_CpArAssign(ON_4dPointArray* a, ON_4dPointArray* b) => NativeArray.Copy(a, b, sizeof(ON_4dPoint));
    public static void Array_ON_SurfaceCurvature_Reverse(NativeSurfaceCurvatureArray* a) => NativeArray.Reverse(a, sizeof(ON_SurfaceCurvature));
    public static void Array_ON_SurfaceCurvature_SetCapacity(NativeSurfaceCurvatureArray* a, int b) => NativeArray.SetCapacity(a, sizeof(ON_SurfaceCurvature), b);
    public static void Array_ON_SurfaceCurvature_Append_const(NativeSurfaceCurvatureArray* a, ON_SurfaceCurvature* b) => NativeArray.Append(a, sizeof(ON_SurfaceCurvature), b);
    public static void Array_ON_SurfaceCurvature_Insert_const(NativeSurfaceCurvatureArray* a, int b, ON_SurfaceCurvature* c) => NativeArray.Insert(a, sizeof(ON_SurfaceCurvature), b, c);
    public static void ON_MeshTopologyEdgeArray_Reverse(NativeEdgeArray* a) => NativeArray.Reverse(a, sizeof(ON_MeshTopologyEdge));
    public static void ON_MeshTopologyEdgeArray_SetCapacity(NativeEdgeArray* a, int b) => NativeArray.SetCapacity(a, sizeof(ON_MeshTopologyEdge), b);
    public static void ON_MeshTopologyEdgeArray_Append(NativeEdgeArray* a, ON_MeshTopologyEdge* b) => NativeArray.Append(a, sizeof(ON_MeshTopologyEdge), b);
    public static void ON_MeshTopologyEdgeArray_Insert(NativeEdgeArray* a, int b, ON_MeshTopologyEdge* c) => NativeArray.Insert(a, sizeof(ON_MeshTopologyEdge), b, c);
    public static void Array_ON_ClippingPlane_Remove(ClippingPlaneData* a, int b) => ClassArray.Clip.Remove(a, b);
    public static void Array_ON_ClippingPlane_Empty(ClippingPlaneData* a) => ClassArray.Clip.Empty(a);
    public static void Array_ON_ClippingPlane_Reverse(ClippingPlaneData* a) => NativeArray.Reverse(a, sizeof(ON_ClippingPlane));
    public static void Array_ON_ClippingPlane_Swap(ClippingPlaneData* a, int b, int c) => NativeArray.Swap(a, sizeof(ON_ClippingPlane), b, c);
    public static void Array_ON_ClippingPlane_Zero(ClippingPlaneData* a) => ClassArray.Clip.Zero(a);
    public static void Array_ON_ClippingPlane_SetCapacity(ClippingPlaneData* a, int b) => ClassArray.Clip.SetCapacity(a, b);
    public static void Array_ON_ClippingPlane_Append_const(ClippingPlaneData* a, ON_ClippingPlane* b) => ClassArray.Clip.Append(a, b);
    public static void Array_ON_ClippingPlane_Insert_const(ClippingPlaneData* a, int b, ON_ClippingPlane* c) => ClassArray.Clip.Insert(a, b, c);
    public static int ON_3dPointArray_BinarySearch(NativeArrayOn3dPoint* a, ON_3dPoint* b, bool c) => PointList.BinarySearch(a, b, c, 3, 8);
    public static bool ON_3fPointArray_Transform(ON_3fPointArray* a, ON_Xform* b) => PointList.Transform(a, b, 3, true, false);
    public static bool ON_3fPointArray_SwapCoordinates(ON_3fPointArray* a, int b, int c) => PointList.Swap(a, 3, true, b, c);
    public static bool ON_3fPointArray_GetBBox(ON_3fPointArray* a, float[] b, float[] c) => PointList.Box(a, 3, b, c, false);
    public static bool ON_3fPointArray_GetBBox(ON_3fPointArray* a, float[] b, float[] c, int d) => PointList.Box(a, 3, b, c, d != 0);
    public static void Array_ON_Xform_Reverse(NativeXformArray* a) => NativeArray.Reverse(a, sizeof(ON_Xform));
    public static void Array_ON_Xform_SetCapacity(NativeXformArray* a, int b) => NativeArray.SetCapacity(a, sizeof(ON_Xform), b);
    public static void Array_ON_Xform_Append_const(NativeXformArray* a, ON_Xform* b) => NativeArray.Append(a, sizeof(ON_Xform), b);
    public static void Array_ON_Xform_Insert_const(NativeXformArray* a, int b, ON_Xform* c) => NativeArray.Insert(a, sizeof(ON_Xform), b, c);
    public static void NativeTextureArrayBase_set_m_textures(NativeTextureArrayBase* a, NativeTextureArrayBase* b) => ClassArray.Texture.Copy(a, b);
    public static int ON_3fVectorArray_BinarySearch(NativeVector3fArray* a, ON_3fVector* b, bool c) => PointList.BinarySearch(a, b, c, 3, 4);
    public static void Array_ON_MeshPart_Reverse(MIROZO.OpenNURBS.ArrayOnMeshPart.ON_ArrayOnMeshPart* a) => NativeArray.Reverse(a, sizeof(ON_MeshPart));
    public static void Array_ON_MeshPart_SetCapacity(MIROZO.OpenNURBS.ArrayOnMeshPart.ON_ArrayOnMeshPart* a, int b) => NativeArray.SetCapacity(a, sizeof(ON_MeshPart), b);
    public static void Array_ON_MeshPart_Append_const(MIROZO.OpenNURBS.ArrayOnMeshPart.ON_ArrayOnMeshPart* a, ON_MeshPart* b) => NativeArray.Append(a, sizeof(ON_MeshPart), b);
    public static void Array_ON_MeshPart_Insert_const(MIROZO.OpenNURBS.ArrayOnMeshPart.ON_ArrayOnMeshPart* a, int b, ON_MeshPart* c) => NativeArray.Insert(a, sizeof(ON_MeshPart), b, c);
    public static void Array_ON_MeshFace_Reverse(MIROZO.OpenNURBS.ArrayOnMeshFace.ON_ArrayOnMeshFace* a) => NativeArray.Reverse(a, sizeof(ON_MeshFace));
    public static void Array_ON_MeshFace_SetCapacity(MIROZO.OpenNURBS.ArrayOnMeshFace.ON_ArrayOnMeshFace* a, int b) => NativeArray.SetCapacity(a, sizeof(ON_MeshFace), b);
    public static ON_MeshFace* Array_ON_MeshFace_AppendNew(MIROZO.OpenNURBS.ArrayOnMeshFace.ON_ArrayOnMeshFace* a) => (ON_MeshFace*)NativeArray.AppendNew(a, sizeof(ON_MeshFace));
    public static void Array_ON_MeshFace_Append_const(MIROZO.OpenNURBS.ArrayOnMeshFace.ON_ArrayOnMeshFace* a, ON_MeshFace* b) => NativeArray.Append(a, sizeof(ON_MeshFace), b);
    public static void Array_ON_MeshFace_Insert_const(MIROZO.OpenNURBS.ArrayOnMeshFace.ON_ArrayOnMeshFace* a, int b, ON_MeshFace* c) => NativeArray.Insert(a, sizeof(ON_MeshFace), b, c);
    public static void ON_RenderingAttributes_SetMaterials(MaterialRefNative* a, MaterialRefNative* b) => NativeArray.Copy(a, b, sizeof(ON_MaterialRef));
    public static void NativeFaceArray_set_Faces(NativeFaceArray* a, NativeFaceArray* b) => ClassArray.Face.Copy(a, b);
    public static bool ON_4dPointArray_Transform(ON_4dPointArray* a, ON_Xform* b) => PointList.Transform(a, b, 4, false, false);
    public static bool ON_4dPointArray_SwapCoordinates(ON_4dPointArray* a, int b, int c) => PointList.Swap(a, 4, false, b, c);
    public static void ON_2dPointArray_Transform(ON_3fVector* a, ON_Xform* b) => PointList.Apply((byte*)a, (double*)b, 3, true, true);
    public static bool ON_2dPointArray_Transform(ON_2fPointArray* a, ON_Xform* b) => PointList.Transform(a, b, 2, true, false);
    public static bool ON_2dPointArray_Transform(ON_2dPointArray* a, ON_Xform* b) => PointList.Transform(a, b, 2, false, false);
    public static bool ON_2dPointArray_SwapCoordinates(ON_2fPointArray* a, int b, int c) => PointList.Swap(a, 2, true, b, c);
    public static bool ON_2dPointArray_SwapCoordinates(ON_2dPointArray* a, int b, int c) => PointList.Swap(a, 2, false, b, c);
    public static bool ON_2fPointArray_GetBBox(ON_2fPointArray* a, float[] b, float[] c) => PointList.Box(a, 2, b, c, false);
    public static bool ON_2fPointArray_GetBBox(ON_2fPointArray* a, float[] b, float[] c, int d) => PointList.Box(a, 2, b, c, d != 0);
    public static bool ON_3dPointArray_GetBoundingBox(ON_3dPointArray* a, ON_BoundingBox* b, int c) => PointList.Box(a, 3, false, (double*)b, (double*)b + 3, c != 0, null);
    public static bool ON_3dPointArray_GetTightBoundingBox(ON_3dPointArray* a, ON_BoundingBox* b, int c, ON_Xform* d) => PointList.Box(a, 3, false, (double*)b, (double*)b + 3, c != 0, (double*)d);
    public static bool ON_3dPointArray_Transform(ON_3dPointArray* a, ON_Xform* b) => PointList.Transform(a, b, 3, false, false);
    public static bool ON_3dPointArray_SwapCoordinates(ON_3dPointArray* a, int b, int c) => PointList.Swap(a, 3, false, b, c);
    public static bool ON_3dPointArray_Rotate(ON_3dPointArray* a, double b, ON_3dVector* c, ON_3dPoint* d) => ON_3dPointArray_Rotate(a, Math.Sin(b), Math.Cos(b), c, d);
    public static bool ON_3dPointArray_Rotate(ON_3dPointArray* a, double b, double c, ON_3dVector* d, ON_3dPoint* e)
    {
        ON_Xform x;
        ON_Xform_Rotation(&x, b, c, *d, *e);
        return ON_3dPointArray_Transform(a, &x);
    }
    public static bool ON_3dPointArray_Translate(ON_3dPointArray* a, ON_3dVector* b)
    {
        ON_Xform x;
        ON_Xform_Translation(&x, b);
        return ON_3dPointArray_Transform(a, &x);
    }
    public static void ON_3dPointArray_BoundingBox(ON_3dPointArray* a, ON_BoundingBox* b)
    {
        VG.BoxEmpty(b);
        ON_3dPointArray_GetBoundingBox(a, b, 0);
    }
    public static bool ON_3dPointArray_GetBBox(ON_3dPointArray* a, double[] b, double[] c) => PointList.Box(a, 3, b, c, false);
    public static bool ON_3dPointArray_GetBBox(ON_3dPointArray* a, double[] b, double[] c, int d) => PointList.Box(a, 3, b, c, d != 0);
    public static bool ON_3dPointArray_GetClosestPoint(ON_3dPointArray* a, ON_3dPoint* b, ref int c) => ON_3dPointArray_GetClosestPoint(a, b, ref c, 0);
    public static bool ON_3dPointArray_GetClosestPoint(ON_3dPointArray* a, ON_3dPoint* b, ref int c, double d)
    {
        int best = -1; double bd = 0;
        for (int i = 0; b != null && i < a->m_count; i++)
        {
            ON_3dPoint* p = a->m_a + i;
            double dx = p->x - b->x, dy = p->y - b->y, dz = p->z - b->z, t = dx * dx + dy * dy + dz * dz;
            if ((d <= 0 || t <= d * d) && (best < 0 || t < bd)) { best = i; bd = t; }
        }
        if (best >= 0) c = best;
        return best >= 0;
    }
    public static bool ON_2dVectorArray_Transform(ON_2dVectorArray* a, ON_Xform* b) => PointList.Transform(a, b, 2, false, true);
    public static bool ON_2dVectorArray_SwapCoordinates(ON_2dVectorArray* a, int b, int c) => PointList.Swap(a, 2, false, b, c);
    public static bool ON_2dVectorArray_GetBBox(ON_2dVectorArray* a, double[] b, double[] c) => PointList.Box(a, 2, b, c, false);
    public static bool ON_2dVectorArray_GetBBox(ON_2dVectorArray* a, double[] b, double[] c, int d) => PointList.Box(a, 2, b, c, d != 0);
    public static int ON_3fPointArray_BinarySearch(NativePoint3fArray* a, ON_3fPoint* b, bool c) => PointList.BinarySearch(a, b, c, 3, 4);
    public static void NativeArrayOn3dPoint_BackSolve(NativeArrayOn3dPoint* a, int b) { NativeArray.Reserve(a, sizeof(ON_3dPoint), b); a->m_count = Math.Max(b, 0); }
    public static void ON_2dPointArray_op_Assign(ON_2dPointArray* a, ON_2dPointArray* b) => NativeArray.Copy(a, b, sizeof(ON_2dPoint));
    public static void Array_ON_ObjRef_Remove(NativeObjRefArray* a, int b) => ClassArray.ObjRef.Remove(a, b);
    public static void Array_ON_ObjRef_Empty(NativeObjRefArray* a) => ClassArray.ObjRef.Empty(a);
    public static void Array_ON_ObjRef_Reverse(NativeObjRefArray* a) => NativeArray.Reverse(a, sizeof(ON_ObjRef));
    public static void Array_ON_ObjRef_Swap(NativeObjRefArray* a, int b, int c) => NativeArray.Swap(a, sizeof(ON_ObjRef), b, c);
    public static void Array_ON_ObjRef_Zero(NativeObjRefArray* a) => ClassArray.ObjRef.Zero(a);
    public static void Array_ON_ObjRef_SetCapacity(NativeObjRefArray* a, int b) => ClassArray.ObjRef.SetCapacity(a, b);
    public static void Array_ON_ObjRef_Append_const(NativeObjRefArray* a, ON_ObjRef* b) => ClassArray.ObjRef.Append(a, b);
    public static void Array_ON_ObjRef_Insert_const(NativeObjRefArray* a, int b, ON_ObjRef* c) => ClassArray.ObjRef.Insert(a, b, c);
    public static void Array_ON_MeshTopologyVertex_Reverse(NativeMeshTopologyVertexArray* a) => NativeArray.Reverse(a, sizeof(ON_MeshTopologyVertex));
    public static void Array_ON_MeshTopologyVertex_SetCapacity(NativeMeshTopologyVertexArray* a, int b) => NativeArray.SetCapacity(a, sizeof(ON_MeshTopologyVertex), b);
    public static void Array_ON_MeshTopologyVertex_Append_const(NativeMeshTopologyVertexArray* a, ON_MeshTopologyVertex* b) => NativeArray.Append(a, sizeof(ON_MeshTopologyVertex), b);
    public static void Array_ON_MeshTopologyVertex_Insert_const(NativeMeshTopologyVertexArray* a, int b, ON_MeshTopologyVertex* c) => NativeArray.Insert(a, sizeof(ON_MeshTopologyVertex), b, c);
    public static bool ON_4fPointArray_Transform(ON_4fPointArray* a, ON_Xform* b) => PointList.Transform(a, b, 4, true, false);
    public static bool ON_4fPointArray_SwapCoordinates(ON_4fPointArray* a, int b, int c) => PointList.Swap(a, 4, true, b, c);
    public static int ON_Get3dConvexHull(NativeArrayOn3dPoint* a, NativePlaneEquationArray* b) => PointList.ConvexHull(a, b);
    public static bool ON_2dPointArray_GetBBox(ON_2dPointArray* a, double[] b, double[] c) => PointList.Box(a, 2, b, c, false);
    public static bool ON_2dPointArray_GetBBox(ON_2dPointArray* a, double[] b, double[] c, int d) => PointList.Box(a, 2, b, c, d != 0);
    public static bool ON_2fVectorArray_Transform(ON_2fVectorArray* a, ON_Xform* b) => PointList.Transform(a, b, 2, true, true);
    public static bool ON_2fVectorArray_SwapCoordinates(ON_2fVectorArray* a, int b, int c) => PointList.Swap(a, 2, true, b, c);
    public static bool ON_2fVectorArray_GetBBox(ON_2fVectorArray* a, float[] b, float[] c) => PointList.Box(a, 2, b, c, false);
    public static bool ON_2fVectorArray_GetBBox(ON_2fVectorArray* a, float[] b, float[] c, bool d) => PointList.Box(a, 2, b, c, d);
    public static int ON_2dVectorArray_BinarySearch(NativeVector2dArray* a, ON_2dVector* b, bool c) => PointList.BinarySearch(a, b, c, 2, 8);
    public static void Array_ON_X_EVENT_Reverse(NativeIntersectionEvent* a) => NativeArray.Reverse(a, sizeof(ON_X_EVENT));
    public static void Array_ON_X_EVENT_SetCapacity(NativeIntersectionEvent* a, int b) => NativeArray.SetCapacity(a, sizeof(ON_X_EVENT), b);
    public static void Array_ON_X_EVENT_Append_const(NativeIntersectionEvent* a, ON_X_EVENT* b) => NativeArray.Append(a, sizeof(ON_X_EVENT), b);
    public static void Array_ON_X_EVENT_Insert_const(NativeIntersectionEvent* a, int b, ON_X_EVENT* c) => NativeArray.Insert(a, sizeof(ON_X_EVENT), b, c);
    public static void MaterialRefNative_set_m_rendering_attributes(MaterialRefNative* a, MaterialRefNative* b) => ON_RenderingAttributes_SetMaterials(a, b);
    public static int ON_2fPointArray_BinarySearch(NativePoint2fArray* a, ON_2fPoint* b, bool c) => PointList.BinarySearch(a, b, c, 2, 4);
    public static int ON_4fPointArray_BinarySearch(NativePoint4fArray* a, ON_4fPoint* b, bool c) => PointList.BinarySearch(a, b, c, 4, 4);
    public static void Array_ON_Light_Remove(NativeLightArray* a, int b) => ClassArray.Light.Remove(a, b);
    public static void Array_ON_Light_Empty(NativeLightArray* a) => ClassArray.Light.Empty(a);
    public static void Array_ON_Light_Reverse(NativeLightArray* a) => NativeArray.Reverse(a, sizeof(ON_Light));
    public static void Array_ON_Light_Swap(NativeLightArray* a, int b, int c) => NativeArray.Swap(a, sizeof(ON_Light), b, c);
    public static void Array_ON_Light_Zero(NativeLightArray* a) => ClassArray.Light.Zero(a);
    public static void Array_ON_Light_SetCapacity(NativeLightArray* a, int b) => ClassArray.Light.SetCapacity(a, b);
    public static void Array_ON_Light_Append_const(NativeLightArray* a, ON_Light* b) => ClassArray.Light.Append(a, b);
    public static void Array_ON_Light_Insert_const(NativeLightArray* a, int b, ON_Light* c) => ClassArray.Light.Insert(a, b, c);
    public static bool ON_3dVectorArray_Transform(ON_3dVectorArray* a, ON_Xform* b) => PointList.Transform(a, b, 3, false, true);
    public static bool ON_3dVectorArray_SwapCoordinates(ON_3dVectorArray* a, int b, int c) => PointList.Swap(a, 3, false, b, c);
    public static bool ON_3dVectorArray_GetBBox(ON_3dVectorArray* a, double[] b, double[] c) => PointList.Box(a, 3, b, c, false);
    public static bool ON_3dVectorArray_GetBBox(ON_3dVectorArray* a, double[] b, double[] c, bool d) => PointList.Box(a, 3, b, c, d);
    public static void Array_ON_MaterialRef_Remove(MaterialRefNative* a, int b) => NativeArray.Remove(a, sizeof(ON_MaterialRef), b);
    public static void Array_ON_MaterialRef_Empty(MaterialRefNative* a) => NativeArray.Empty(a);
    public static void Array_ON_MaterialRef_Reverse(MaterialRefNative* a) => NativeArray.Reverse(a, sizeof(ON_MaterialRef));
    public static void Array_ON_MaterialRef_Swap(MaterialRefNative* a, int b, int c) => NativeArray.Swap(a, sizeof(ON_MaterialRef), b, c);
    public static void Array_ON_MaterialRef_Zero(MaterialRefNative* a) => NativeArray.Zero(a, sizeof(ON_MaterialRef));
    public static void Array_ON_MaterialRef_SetCapacity(MaterialRefNative* a, int b) => NativeArray.SetCapacity(a, sizeof(ON_MaterialRef), b);
    public static void Array_ON_MaterialRef_Append_const(MaterialRefNative* a, ON_MaterialRef* b) => NativeArray.Append(a, sizeof(ON_MaterialRef), b);
    public static void Array_ON_MaterialRef_Insert_const(MaterialRefNative* a, int b, ON_MaterialRef* c) => NativeArray.Insert(a, sizeof(ON_MaterialRef), b, c);
    public static void ON_3dPointArray_Assign(ON_3dPointArray* a, ON_3dPointArray* b) => NativeArray.Copy(a, b, sizeof(ON_3dPoint));
    public static bool ON_3fVectorArray_Transform(ON_3fVectorArray* a, ON_Xform* b) => PointList.Transform(a, b, 3, true, true);
    public static bool ON_3fVectorArray_SwapCoordinates(ON_3fVectorArray* a, int b, int c) => PointList.Swap(a, 3, true, b, c);
    public static bool ON_3fVectorArray_GetBBox(ON_3fVectorArray* a, float[] b, float[] c) => PointList.Box(a, 3, b, c, false);
    public static bool ON_3fVectorArray_GetBBox(ON_3fVectorArray* a, float[] b, float[] c, int d) => PointList.Box(a, 3, b, c, d != 0);
    public static void ON_ObjectRenderingAttributes_Set(MappingRefNative* a, MappingRefNative* b) => ClassArray.MappingRef.Copy(a, b);
    public static void Array_ON_HatchLine_Remove(NativeHatchLineArray* a, int b) => ClassArray.HatchLine.Remove(a, b);
    public static void Array_ON_HatchLine_Empty(NativeHatchLineArray* a) => ClassArray.HatchLine.Empty(a);
    public static void Array_ON_HatchLine_Reverse(NativeHatchLineArray* a) => NativeArray.Reverse(a, sizeof(ON_HatchLine));
    public static void Array_ON_HatchLine_Swap(NativeHatchLineArray* a, int b, int c) => NativeArray.Swap(a, sizeof(ON_HatchLine), b, c);
    public static void Array_ON_HatchLine_Zero(NativeHatchLineArray* a) => ClassArray.HatchLine.Zero(a);
    public static void Array_ON_HatchLine_SetCapacity(NativeHatchLineArray* a, int b) => ClassArray.HatchLine.SetCapacity(a, b);
    public static void Array_ON_HatchLine_Append_const(NativeHatchLineArray* a, ON_HatchLine* b) => ClassArray.HatchLine.Append(a, b);
    public static void Array_ON_HatchLine_Insert_const(NativeHatchLineArray* a, int b, ON_HatchLine* c) => ClassArray.HatchLine.Insert(a, b, c);
    public static void Array_ON_MappingChannel_Reverse(NativeMappingChannelArray* a) => NativeArray.Reverse(a, sizeof(ON_MappingChannel));
    public static void Array_ON_MappingChannel_SetCapacity(NativeMappingChannelArray* a, int b) => NativeArray.SetCapacity(a, sizeof(ON_MappingChannel), b);
    public static void Array_ON_MappingChannel_Append_const(NativeMappingChannelArray* a, ON_MappingChannel* b) => NativeArray.Append(a, sizeof(ON_MappingChannel), b);
    public static void Array_ON_MappingChannel_Insert_const(NativeMappingChannelArray* a, int b, ON_MappingChannel* c) => NativeArray.Insert(a, sizeof(ON_MappingChannel), b, c);
    public static void Array_ON_BrepTrimPoint_Reverse(NativeTrimPointArray* a) => NativeArray.Reverse(a, sizeof(ON_BrepTrimPoint));
    public static void Array_ON_BrepTrimPoint_SetCapacity(NativeTrimPointArray* a, int b) => NativeArray.SetCapacity(a, sizeof(ON_BrepTrimPoint), b);
    public static void Array_ON_BrepTrimPoint_Append_const(NativeTrimPointArray* a, ON_BrepTrimPoint* b) => NativeArray.Append(a, sizeof(ON_BrepTrimPoint), b);
    public static void Array_ON_BrepTrimPoint_Insert_const(NativeTrimPointArray* a, int b, ON_BrepTrimPoint* c) => NativeArray.Insert(a, sizeof(ON_BrepTrimPoint), b, c);
    public static void Array_ON_TextureCoordinates_Remove(NativeTextureCoordinatesArray* a, int b) => ClassArray.TC.Remove(a, b);
    public static void Array_ON_TextureCoordinates_Empty(NativeTextureCoordinatesArray* a) => ClassArray.TC.Empty(a);
    public static void Array_ON_TextureCoordinates_Reverse(NativeTextureCoordinatesArray* a) => NativeArray.Reverse(a, sizeof(ON_TextureCoordinates));
    public static void Array_ON_TextureCoordinates_Swap(NativeTextureCoordinatesArray* a, int b, int c) => NativeArray.Swap(a, sizeof(ON_TextureCoordinates), b, c);
    public static void Array_ON_TextureCoordinates_Zero(NativeTextureCoordinatesArray* a) => ClassArray.TC.Zero(a);
    public static void Array_ON_TextureCoordinates_SetCapacity(NativeTextureCoordinatesArray* a, int b) => ClassArray.TC.SetCapacity(a, b);
    public static void Array_ON_TextureCoordinates_Append_const(NativeTextureCoordinatesArray* a, ON_TextureCoordinates* b) => ClassArray.TC.Append(a, b);
    public static void Array_ON_TextureCoordinates_Insert_const(NativeTextureCoordinatesArray* a, int b, ON_TextureCoordinates* c) => ClassArray.TC.Insert(a, b, c);
    public static void ON_ObjectRenderingAttributes_CopyMaterials(MaterialRefNative* a, MaterialRefNative* b) => ON_RenderingAttributes_SetMaterials(a, b);
    public static void ON_ObjectRenderingAttributes_CopyMappings(MappingRefNative* a, MappingRefNative* b) => ClassArray.MappingRef.Copy(a, b);
}

/// <summary>Lists of points/vectors (n coordinates, float or double): transform, swap, box, sorted search, convex hull.</summary>
internal static unsafe class PointList
{
    static int Es(int n, bool f) => n * (f ? 4 : 8);
    static void Load(byte* e, int n, bool f, double* p) { for (int k = 0; k < n; k++) p[k] = f ? ((float*)e)[k] : ((double*)e)[k]; }
    static void Store(byte* e, int n, bool f, double* p) { for (int k = 0; k < n; k++) if (f) ((float*)e)[k] = (float)p[k]; else ((double*)e)[k] = p[k]; }

    /// <summary>p (4 doubles) = m * p: a point of fewer than 4 coordinates is divided by its new w, a vector takes the 3x3 part only.</summary>
    static void Mul(double* m, double* p, int n, bool vec)
    {
        if (n < 3) p[2] = 0;
        if (n == 4) VG.X4(m, p, p);
        else VG.R(p) = vec ? VG.XV(m, VG.R(p)) : VG.XP(m, VG.R(p));
    }

    public static void Apply(byte* e, double* m, int n, bool f, bool vec)
    {
        double* p = stackalloc double[4];
        Load(e, n, f, p); Mul(m, p, n, vec); Store(e, n, f, p);
    }

    public static bool Transform(void* a, ON_Xform* x, int n, bool f, bool vec)
    {
        for (int i = 0, c = NativeArray.Count(a); i < c; i++) Apply(NativeArray.At(a, Es(n, f), i), (double*)x, n, f, vec);
        return true;
    }

    public static bool Swap(void* a, int n, bool f, int i, int j)
    {
        if ((uint)i >= (uint)n || (uint)j >= (uint)n) return false;
        double* p = stackalloc double[4];
        for (int k = 0, c = NativeArray.Count(a); k < c && i != j; k++)
        {
            byte* e = NativeArray.At(a, Es(n, f), k);
            Load(e, n, f, p); double t = p[i]; p[i] = p[j]; p[j] = t; Store(e, n, f, p);
        }
        return true;
    }

    /// <summary>Bounding box of the (optionally transformed) points; grows a valid input box when grow is set.</summary>
    public static bool Box(void* a, int n, bool f, double* mn, double* mx, bool grow, double* x)
    {
        for (int k = 0; k < n; k++) if (!(mn[k] <= mx[k])) grow = false;
        double* p = stackalloc double[4];
        for (int i = 0, c = NativeArray.Count(a); i < c; i++, grow = true)
        {
            Load(NativeArray.At(a, Es(n, f), i), n, f, p);
            if (x != null) Mul(x, p, n, false);
            for (int k = 0; k < n; k++) { mn[k] = grow ? Math.Min(mn[k], p[k]) : p[k]; mx[k] = grow ? Math.Max(mx[k], p[k]) : p[k]; }
        }
        return grow;
    }

    public static bool Box(void* a, int n, double[] mn, double[] mx, bool grow) { fixed (double* p = mn, q = mx) return Box(a, n, false, p, q, grow, null); }

    public static bool Box(void* a, int n, float[] mn, float[] mx, bool grow)
    {
        double* p = stackalloc double[8];
        for (int k = 0; k < n; k++) { p[k] = mn[k]; p[4 + k] = mx[k]; }
        bool rc = Box(a, n, true, p, p + 4, grow, null);
        for (int k = 0; k < n; k++) { mn[k] = (float)p[k]; mx[k] = (float)p[4 + k]; }
        return rc;
    }

    /// <summary>Index of an element equal to x in an array sorted increasing (or decreasing) by coordinates in order, or -1; w: 8 double, 4 float, 0 uint.</summary>
    public static int BinarySearch(void* a, void* x, bool increasing, int n, int w)
    {
        int es = n * (w == 0 ? 4 : w);
        for (int lo = 0, hi = NativeArray.Count(a) - 1; x != null && lo <= hi;)
        {
            int m = (lo + hi) / 2, c = 0;
            byte* e = NativeArray.At(a, es, m);
            for (int k = 0; k < n && c == 0; k++)
            {
                double u = w == 8 ? ((double*)x)[k] : w == 4 ? ((float*)x)[k] : ((uint*)x)[k], v = w == 8 ? ((double*)e)[k] : w == 4 ? ((float*)e)[k] : ((uint*)e)[k];
                c = u < v ? -1 : u > v ? 1 : 0;
            }
            if (!increasing) c = -c;
            if (c == 0) return m;
            if (c < 0) hi = m - 1; else lo = m + 1;
        }
        return -1;
    }

    /// <summary>ON_Get3dConvexHull: appends the outward plane equations of the hull's faces; returns their number (0 for fewer than 4 points).</summary>
    public static int ConvexHull(NativeArrayOn3dPoint* a, NativePlaneEquationArray* hull)
    {
        int n = a->m_count, added = 0;
        if (n < 4) return 0;
        ON_3dPoint* p = a->m_a;
        double size = 0;
        for (int i = 0; i < n; i++) size = Math.Max(size, Math.Max(Math.Abs(p[i].x), Math.Max(Math.Abs(p[i].y), Math.Abs(p[i].z))));
        double tol = 1e-10 * (1 + size);
        for (int i = 0; i < n; i++) for (int j = i + 1; j < n; j++) for (int k = j + 1; k < n; k++)
        {
            double ux = p[j].x - p[i].x, uy = p[j].y - p[i].y, uz = p[j].z - p[i].z, vx = p[k].x - p[i].x, vy = p[k].y - p[i].y, vz = p[k].z - p[i].z;
            ON_PlaneEquation e = new ON_PlaneEquation { x = uy * vz - uz * vy, y = uz * vx - ux * vz, z = ux * vy - uy * vx };
            double l = Math.Sqrt(e.x * e.x + e.y * e.y + e.z * e.z);
            if (l <= tol) continue;
            e.x /= l; e.y /= l; e.z /= l; e.d = -(e.x * p[i].x + e.y * p[i].y + e.z * p[i].z);
            bool below = true, above = true;
            for (int q = 0; q < n; q++)
            {
                double s = e.x * p[q].x + e.y * p[q].y + e.z * p[q].z + e.d;
                below &= s <= tol; above &= s >= -tol;
            }
            for (int side = 0; side < 2; side++)
            {
                if (side == 1) { if (!above) break; e.x = -e.x; e.y = -e.y; e.z = -e.z; e.d = -e.d; }
                else if (!below) continue;
                bool dup = false;
                for (int h = hull->m_count - added; h < hull->m_count && !dup; h++)
                {
                    ON_PlaneEquation* g = hull->m_a + h;
                    dup = Math.Abs(g->x - e.x) + Math.Abs(g->y - e.y) + Math.Abs(g->z - e.z) + Math.Abs(g->d - e.d) <= tol;
                }
                if (!dup) { NativeArray.Append(hull, sizeof(ON_PlaneEquation), &e); added++; }
            }
        }
        return added;
    }
}

/// <summary>
/// Elements of ON_ClassArray/ON_ObjectArray: after a bytewise copy an element takes its own buffers (own),
/// an element that leaves the array releases them (free). Moves (Reverse, Swap) stay bytewise.
/// </summary>
internal sealed unsafe class ClassArray
{
    internal delegate void OwnFn(byte* d, byte* s);
    internal delegate void FreeFn(byte* e);
    readonly int es; readonly OwnFn own; readonly FreeFn free; readonly string cls;

    ClassArray(int es, OwnFn own, FreeFn free, string cls = null) { this.es = es; this.own = own; this.free = free; this.cls = cls; }
    /// <summary>An element holding one array header at +at (elements of ses bytes).</summary>
    static ClassArray Sub(int es, int at, int ses) => new ClassArray(es, (d, s) => NativeArray.Unshare(d + at, ses), e => NativeArray.Destroy(e + at));
    /// <summary>An ON_Object element: the class's copy and destructor virtuals.</summary>
    static ClassArray Obj(int es, string cls) => new ClassArray(es, (d, s) =>
    {
        ((int*)d)[1] = 0;
        ONClass.Of(d)?.Find<CopyFn>()?.Invoke(d, s);
        ONClass.CopyUserData(d, s);
    }, e => ONClass.Destroy(e), cls);

    public static readonly ClassArray
        CPlane = new ClassArray(sizeof(ON_3dmConstructionPlane), (d, s) => WString.Unshare(&((ON_3dmConstructionPlane*)d)->m_name), e => WString.Destroy(&((ON_3dmConstructionPlane*)e)->m_name)),
        MappingRef = Sub(sizeof(ON_MappingRef), 16, sizeof(ON_MappingChannel)),
        Clip = Sub(sizeof(ON_ClippingPlane), 128, 16),
        HatchLine = Sub(sizeof(ON_HatchLine), 40, sizeof(double)),
        TC = Sub(sizeof(ON_TextureCoordinates), 156, sizeof(ON_3fPoint)),
        ObjRef = Sub(sizeof(ON_ObjRef), 168, sizeof(ON_ObjRef_IRefID)),
        Light = Obj(sizeof(ON_Light), "ON_Light"),
        Texture = Obj(sizeof(ON_Texture), "ON_Texture"),
        Face = Obj(sizeof(ON_BrepFace), "ON_BrepFace"),
        PlugIn = new ClassArray(sizeof(ON_PlugInRef), (d, s) => { *(ON_PlugInRef*)d = default; Archive.Copy<ON_PlugInRef>(d, s); }, e => Archive.Destroy<ON_PlugInRef>(e));

    byte* At(void* a, int i) => NativeArray.At(a, es, i);
    public void Append(void* a, void* x) { NativeArray.Append(a, es, x); own(At(a, NativeArray.Count(a) - 1), (byte*)x); }
    public void Insert(void* a, int i, void* x) { if ((uint)i > (uint)NativeArray.Count(a)) return; NativeArray.Insert(a, es, i, x); own(At(a, i), (byte*)x); }
    public void Remove(void* a, int i) { if ((uint)i < (uint)NativeArray.Count(a)) free(At(a, i)); NativeArray.Remove(a, es, i); }
    public void Empty(void* a) { for (int i = NativeArray.Count(a) - 1; i >= 0; i--) free(At(a, i)); NativeArray.Empty(a); }
    public void SetCapacity(void* a, int n) { for (int i = NativeArray.Count(a) - 1; i >= Math.Max(n, 0); i--) free(At(a, i)); NativeArray.SetCapacity(a, es, n); }

    /// <summary>Destroys the elements and leaves Count() default (zeroed) ones.</summary>
    public void Zero(void* a)
    {
        int n = NativeArray.Count(a);
        Empty(a);
        // Unlike openNURBS, whose ON_ClassArray::Zero destroys each element, zeroes it and then
        // default-constructs it again, this stub leaves the elements as zeroed bytes. It
        // re-initializes them only when a class name is set, which here means the ON_Object
        // element kinds.
        NativeArray.Zero(a, es);
        ((int*)a)[2] = n;
        for (int i = 0; cls != null && i < n; i++) ONClass.Init(At(a, i), cls);
    }

    /// <summary>operator=: d gets its own copies of s's elements.</summary>
    public void Copy(void* d, void* s)
    {
        if (d == s) return;
        Empty(d);
        NativeArray.Append(d, es, NativeArray.Count(s), NativeArray.Items(s));
        for (int i = 0; i < NativeArray.Count(d); i++) own(At(d, i), At(s, i));
    }
}
