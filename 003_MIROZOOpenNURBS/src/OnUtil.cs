/*
 * Exposes a native geometry library through one class of static managed entry points. Constant
 * properties return fixed numbers. Every method converts managed wrapper objects to native
 * pointers, calls the matching static member of Module1, and turns the result back into managed
 * form. Enum helpers cast a native int to an OnEnumerations type. Builder methods wrap a returned
 * native pointer in a new OnBrep, OnMesh, OnCurve or OnNurbsSurface, or return null, and their
 * optional-target overloads return the caller's own object when the native call hands back its
 * pointer. No fields are declared, so the class keeps no state between calls.
 */
using System;
using System.Runtime.InteropServices;
namespace MIROZO.OpenNURBS
{
  using ON = OnEnumerations;
  /// <summary>
  /// Every member is static. Interface parameters are downcast to their concrete On* classes, so an
  /// argument of any other implementing class throws InvalidCastException. A null argument passes
  /// the cast and then throws NullReferenceException when its pointer field is read, before any
  /// native call is made.
  /// </summary>
  public class OnUtil
  {
    /// <summary>
    /// Pi to double precision. Each constant here is a getter returning a literal, so there is no
    /// backing field for callers to change.
    /// </summary>
    public static double On_PI
    {
      get
      {
        return 3.141592653589793;
      }
    }

    /// <summary>
    /// Pi divided by 180. Multiplying 90 by it gives about 1.5707963, a quarter turn in radians.
    /// </summary>
    public static double On_DEGREES_TO_RADIANS
    {
      get
      {
        return 0.017453292519943295;
      }
    }

    /// <summary>
    /// 180 divided by pi, the inverse of On_DEGREES_TO_RADIANS. Multiplying 1.5707963 by it gives
    /// back about 90.
    /// </summary>
    public static double On_RADIANS_TO_DEGREES
    {
      get
      {
        return 57.29577951308232;
      }
    }

    /// <summary>
    /// Square root of 2. Squaring the returned double gives 2 up to rounding.
    /// </summary>
    public static double On_SQRT2
    {
      get
      {
        return 1.4142135623730951;
      }
    }

    /// <summary>
    /// Square root of 3, twice On_SQRT3_OVER_2.
    /// </summary>
    public static double On_SQRT3
    {
      get
      {
        return 1.7320508075688772;
      }
    }

    /// <summary>
    /// Equals On_SQRT3 / 2: 1.7320508 / 2 = 0.8660254.
    /// </summary>
    public static double On_SQRT3_OVER_2
    {
      get
      {
        return 0.8660254037844386;
      }
    }

    /// <summary>
    /// Equals On_SQRT2 / 2, about 0.7071068, which is also the reciprocal of On_SQRT2.
    /// </summary>
    public static double On_1_OVER_SQRT2
    {
      get
      {
        return 0.7071067811865476;
      }
    }

    /// <summary>
    /// Sine of pi/12. Its square plus the square of On_COS_PI_OVER_12 is 1 (0.0669873 + 0.9330127).
    /// </summary>
    public static double On_SIN_PI_OVER_12
    {
      get
      {
        return 0.25881904510252074;
      }
    }

    public static double On_COS_PI_OVER_12
    {
      get
      {
        return 0.9659258262890683;
      }
    }

    /// <summary>
    /// Natural logarithm of 2. Dividing Math.Log(x) by it gives log base 2 of x, for example
    /// Math.Log(8) / On_LOG2 = 3.
    /// </summary>
    public static double On_LOG2
    {
      get
      {
        return 0.6931471805599453;
      }
    }

    /// <summary>
    /// Natural logarithm of 10, about 2.3026. Dividing Math.Log(x) by it gives log10(x), for
    /// example Math.Log(1000) / On_LOG10 = 3.
    /// </summary>
    public static double On_LOG10
    {
      get
      {
        return 2.302585092994046;
      }
    }

    /// <summary>
    /// Same value as double.MaxValue.
    /// </summary>
    public static double On_DBL_MAX
    {
      get
      {
        return double.MaxValue;
      }
    }

    /// <summary>
    /// Smallest positive normalized double. It is not double.Epsilon, which is the smallest
    /// subnormal, and not double.MinValue, which is the most negative double.
    /// </summary>
    public static double On_DBL_MIN
    {
      get
      {
        return 2.2250738585072014E-308;
      }
    }

    /// <summary>
    /// Fixed literal of about 1.49e-8. The shorter ON_IsContinuous overloads below pass it as their
    /// default curvature tolerance.
    /// </summary>
    public static double On_SQRT_EPSILON
    {
      get
      {
        return 1.490116119385E-08;
      }
    }

    /// <summary>
    /// Fixed negative literal near the bottom of the double range. Nothing in this class tests
    /// values against it.
    /// </summary>
    public static double On_UNSET_VALUE
    {
      get
      {
        return -1.23432101234321E+308;
      }
    }

    /// <summary>
    /// Negative literal within float range, about -1.23e38, but typed as double. Storing it in a
    /// float needs an explicit cast.
    /// </summary>
    public static double On_UNSET_FLOAT
    {
      get
      {
        return -1.2343210235867887E+38;
      }
    }

    /// <summary>
    /// All 32 bits set (0xFFFFFFFF).
    /// </summary>
    public static uint On_UNSET_COLOR
    {
      get
      {
        return uint.MaxValue;
      }
    }

    /// <summary>
    /// 1e-12. The shorter ON_IsContinuous overloads use it as the default point, first-derivative
    /// and second-derivative tolerances.
    /// </summary>
    public static double On_ZERO_TOLERANCE
    {
      get
      {
        return 1E-12;
      }
    }

    /// <summary>
    /// Same value as On_DEGREES_TO_RADIANS, so the default angle tolerance is one degree expressed
    /// in radians.
    /// </summary>
    public static double On_DEFAULT_ANGLE_TOLERANCE
    {
      get
      {
        return 0.017453292519943295;
      }
    }

    /// <summary>
    /// One tenth of On_DEFAULT_ANGLE_TOLERANCE. 0.017453292519943295 / 10 is 0.0017453292519943295,
    /// which rounds to the literal shown.
    /// </summary>
    public static double On_MINIMUM_ANGLE_TOLERANCE
    {
      get
      {
        return 0.0017453292519943296;
      }
    }

    /// <summary>
    /// Forwards to native ON_Begin, and End below forwards to ON_End. Neither method checks whether
    /// the other has been called.
    /// </summary>
    public static void Begin()
    {
      Module1.ON_Begin();
    }

    public static void End()
    {
      Module1.ON_End();
    }

    /// <summary>
    /// Returns the native version number unchanged.
    /// </summary>
    public static int Version()
    {
      return Module1.ON_Version();
    }

    /// <summary>
    /// Opens a file through the native side. A null native FILE pointer becomes a null OnFileHandle
    /// rather than an exception, so callers must test the result before using it.
    /// </summary>
    public unsafe static OnFileHandle OpenFile(string filename, string filemode)
    {
      _iobuf* fp = Module1.ON_OpenFile(filename, filemode);
      return fp == null ? null : new OnFileHandle(fp);
    }

    /// <summary>
    /// Closes the native stream and returns the native result code unchanged. A null file argument
    /// throws NullReferenceException before the native call.
    /// </summary>
    public unsafe static int CloseFile(OnFileHandle file)
    {
      int result = Module1.ON_CloseFile(file.m_ptr);
      // Cleared only after the native call has used the pointer, so the handle no longer reaches
      // the closed stream. Swapping these two lines would pass a null pointer to the native close.
      file.m_ptr = null;
      return result;
    }

    /// <summary>
    /// Passes the native int result back unchanged.
    /// </summary>
    public static int CloseAllFiles()
    {
      return Module1.ON_CloseAllFiles();
    }

    /// <summary>
    /// Each enum helper from here down to OSnapMode passes its int to the same-named native
    /// function and casts the returned int to the OnEnumerations type. C# enum casts do not
    /// validate, so a value with no named member comes back as an unnamed enum value rather than an
    /// error.
    /// </summary>
    public static OnEnumerations.eAnnotationType AnnotationType(int arg1)
    {
      return (OnEnumerations.eAnnotationType)Module1.ON_AnnotationType(arg1);
    }

    public static OnEnumerations.eTextDisplayMode TextDisplayMode(int arg1)
    {
      return (OnEnumerations.eTextDisplayMode)Module1.ON_TextDisplayMode(arg1);
    }

    public static OnEnumerations.active_space ActiveSpace(int arg1)
    {
      return (OnEnumerations.active_space)Module1.ON_ActiveSpace(arg1);
    }

    public static OnEnumerations.unit_system UnitSystem(int arg1)
    {
      return (OnEnumerations.unit_system)Module1.ON_UnitSystem(arg1);
    }

    /// <summary>
    /// Works out a unit-conversion scale in native code. Both arguments must be concrete
    /// On3dmUnitsAndTolerances objects, and only their native pointers are read, so neither object
    /// is changed here.
    /// </summary>
    public unsafe static double UnitScale(IOn3dmUnitsAndTolerances us_from, IOn3dmUnitsAndTolerances us_to)
    {
      ON_3dmUnitsAndTolerances* cptr = ((On3dmUnitsAndTolerances)us_from).m_cptr;
      ON_3dmUnitsAndTolerances* cptr2 = ((On3dmUnitsAndTolerances)us_to).m_cptr;
      return Module1.ON_3dmUnitsAndTolerances_UnitScale(cptr, cptr2);
    }

    /// <summary>
    /// Mixed form with an OnUnitSystem object as the source and a bare enum as the target. The
    /// mirror-image overload below swaps the sides, and overload resolution picks the native
    /// function by which side is the enum.
    /// </summary>
    public unsafe static double UnitScale(IOnUnitSystem us_from, OnEnumerations.unit_system us_to)
    {
      // ON is an alias of OnEnumerations (see the using directive), so this cast, like the others
      // to ON types in the file, leaves the type unchanged.
      return Module1.ON_3dmUnitsAndTolerances_UnitScale(((OnUnitSystem)us_from).m_cptr, (ON.unit_system)us_to);
    }

    public unsafe static double UnitScale(OnEnumerations.unit_system us_from, IOnUnitSystem us_to)
    {
      ON_UnitSystem* cptr = ((OnUnitSystem)us_to).m_cptr;
      return Module1.ON_3dmUnitsAndTolerances_UnitScale((ON.unit_system)us_from, cptr);
    }

    /// <summary>
    /// Both sides are given as OnUnitSystem objects, and both are read through m_cptr.
    /// </summary>
    public unsafe static double UnitScale(IOnUnitSystem us_from, IOnUnitSystem us_to)
    {
      ON_UnitSystem* cptr = ((OnUnitSystem)us_from).m_cptr;
      ON_UnitSystem* cptr2 = ((OnUnitSystem)us_to).m_cptr;
      return Module1.ON_3dmUnitsAndTolerances_UnitScale(cptr, cptr2);
    }

    /// <summary>
    /// Enum-to-enum form that needs no wrapper objects and no unsafe context. The ON casts change
    /// no type.
    /// </summary>
    public static double UnitScale(OnEnumerations.unit_system us_from, OnEnumerations.unit_system us_to)
    {
      return Module1.ON_3dmUnitsAndTolerances_UnitScale((ON.unit_system)us_from, (ON.unit_system)us_to);
    }

    public static OnEnumerations.distance_display_mode DistanceDisplayMode(int arg1)
    {
      return (OnEnumerations.distance_display_mode)Module1.ON_DistanceDisplayMode(arg1);
    }

    public static OnEnumerations.point_style PointStyle(int arg1)
    {
      return (OnEnumerations.point_style)Module1.ON_PointStyle(arg1);
    }

    public static OnEnumerations.knot_style KnotStyle(int arg1)
    {
      return (OnEnumerations.knot_style)Module1.ON_KnotStyle(arg1);
    }

    public static OnEnumerations.continuity Continuity(int arg1)
    {
      return (OnEnumerations.continuity)Module1.ON_Continuity(arg1);
    }

    public static OnEnumerations.continuity ParametricContinuity(int arg1)
    {
      return (OnEnumerations.continuity)Module1.ON_ParametricContinuity(arg1);
    }

    public static OnEnumerations.curve_style CurveStyle(int arg1)
    {
      return (OnEnumerations.curve_style)Module1.ON_CurveStyle(arg1);
    }

    public static OnEnumerations.surface_style SurfaceStyle(int arg1)
    {
      return (OnEnumerations.surface_style)Module1.ON_SurfaceStyle(arg1);
    }

    public static OnEnumerations.sort_algorithm SortAlgorithm(int arg1)
    {
      return (OnEnumerations.sort_algorithm)Module1.ON_SortAlgorithm(arg1);
    }

    /// <summary>
    /// The no-argument form asks the native side for an endian value with no input. The int
    /// overload below converts an explicit number instead.
    /// </summary>
    public static OnEnumerations.endian Endian()
    {
      return (OnEnumerations.endian)Module1.ON_Endian();
    }

    public static OnEnumerations.endian Endian(int arg1)
    {
      return (OnEnumerations.endian)Module1.ON_Endian(arg1);
    }

    public static OnEnumerations.archive_mode ArchiveMode(int arg1)
    {
      return (OnEnumerations.archive_mode)Module1.ON_ArchiveMode(arg1);
    }

    public static OnEnumerations.view_projection ViewProjection(int arg1)
    {
      return (OnEnumerations.view_projection)Module1.ON_ViewProjection(arg1);
    }

    public static OnEnumerations.coordinate_system CoordinateSystem(int arg1)
    {
      return (OnEnumerations.coordinate_system)Module1.ON_CoordinateSystem(arg1);
    }

    public static OnEnumerations.exception_type ExceptionType(int arg1)
    {
      return (OnEnumerations.exception_type)Module1.ON_ExceptionType(arg1);
    }

    public static OnEnumerations.object_mode ObjectMode(int arg1)
    {
      return (OnEnumerations.object_mode)Module1.ON_ObjectMode(arg1);
    }

    public static OnEnumerations.object_color_source ObjectColorSource(int arg1)
    {
      return (OnEnumerations.object_color_source)Module1.ON_ObjectColorSource(arg1);
    }

    public static OnEnumerations.plot_color_source PlotColorSource(int arg1)
    {
      return (OnEnumerations.plot_color_source)Module1.ON_PlotColorSource(arg1);
    }

    public static OnEnumerations.plot_weight_source PlotWeightSource(int arg1)
    {
      return (OnEnumerations.plot_weight_source)Module1.ON_PlotWeightSource(arg1);
    }

    public static OnEnumerations.object_linetype_source ObjectLinetypeSource(int arg1)
    {
      return (OnEnumerations.object_linetype_source)Module1.ON_ObjectLinetypeSource(arg1);
    }

    public static OnEnumerations.object_material_source ObjectMaterialSource(int arg1)
    {
      return (OnEnumerations.object_material_source)Module1.ON_ObjectMaterialSource(arg1);
    }

    public static OnEnumerations.light_style LightStyle(int arg1)
    {
      return (OnEnumerations.light_style)Module1.ON_LightStyle(arg1);
    }

    public static OnEnumerations.curvature_style CurvatureStyle(int arg1)
    {
      return (OnEnumerations.curvature_style)Module1.ON_CurvatureStyle(arg1);
    }

    public static OnEnumerations.display_mode DisplayMode(int arg1)
    {
      return (OnEnumerations.display_mode)Module1.ON_DisplayMode(arg1);
    }

    public static OnEnumerations.view_type ViewType(int arg1)
    {
      return (OnEnumerations.view_type)Module1.ON_ViewType(arg1);
    }

    public static OnEnumerations.object_type ObjectType(int arg1)
    {
      return (OnEnumerations.object_type)Module1.ON_ObjectType(arg1);
    }

    public static OnEnumerations.bitmap_type BitmapType(int arg1)
    {
      return (OnEnumerations.bitmap_type)Module1.ON_BitmapType(arg1);
    }

    public static OnEnumerations.object_decoration ObjectDecoration(int arg1)
    {
      return (OnEnumerations.object_decoration)Module1.ON_ObjectDecoration(arg1);
    }

    public static OnEnumerations.mesh_type MeshType(int arg1)
    {
      return (OnEnumerations.mesh_type)Module1.ON_MeshType(arg1);
    }

    public static OnEnumerations.osnap_mode OSnapMode(int arg1)
    {
      return (OnEnumerations.osnap_mode)Module1.ON_OSnapMode(arg1);
    }

    /// <summary>
    /// Passes the object's native pointer to the native debug writer and returns its int result
    /// unchanged.
    /// </summary>
    public unsafe static int ON_DebugWriteObject(IOnObject pObject)
    {
      return Module1.ON_DebugWriteObject(((OnObject)pObject).m_cptr);
    }

    /// <summary>
    /// Point variant of the debug writer. It reads the point through constPointer rather than
    /// m_cptr.
    /// </summary>
    public unsafe static int ON_DebugWritePoint(IOn3dPoint p3dPoint)
    {
      return Module1.ON_DebugWritePoint(((On3dPoint)p3dPoint).constPointer);
    }

    /// <summary>
    /// The archive is taken by ref but only its m_ptr is read, and the caller's variable is never
    /// reassigned. The object is passed through its m_cptr, and the native bool result is returned
    /// as is.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_WriteOneObjectArchive(ref OnBinaryArchive archive, int version, IOnObject @object)
    {
      ON_BinaryArchive* m_ptr = (ON_BinaryArchive*)archive.m_ptr;
      ON_Object* cptr = ((OnObject)@object).m_cptr;
      return Module1.ON_WriteOneObjectArchive(m_ptr, version, cptr);
    }

    /// <summary>
    /// Builds a brep from mesh topology with the trimmed-triangles flag fixed at 1 and no target
    /// brep. Because no target is given, any result is a native object that is wrapped fresh here.
    /// A null native result gives null.
    /// </summary>
    public unsafe static OnBrep ON_BrepFromMesh(IOnMeshTopology mesh_topology)
    {
      ON_Brep* ptr = (ON_Brep*)Module1.ON_BrepFromMesh(((OnMeshTopology)mesh_topology).m_cptr, 1, null);
      if (ptr == null)
      {
        return null;
      }
      // Wraps the returned native brep in a new OnBrep. The same (ptr, true, null) arguments are
      // used for every new wrapper this class creates.
      return new OnBrep(ptr, true, null);
    }

    public unsafe static OnBrep ON_BrepFromMesh(IOnMeshTopology mesh_topology, [MarshalAs(UnmanagedType.U1)] bool bTrimmedTriangles)
    {
      // The bool becomes 1 or 0 for the native int flag. For example, false passes 0.
      ON_Brep* ptr = (ON_Brep*)Module1.ON_BrepFromMesh(((OnMeshTopology)mesh_topology).m_cptr, bTrimmedTriangles ? 1 : 0, null);
      if (ptr == null)
      {
        return null;
      }
      return new OnBrep(ptr, true, null);
    }

    /// <summary>
    /// Overload that can fill an existing brep. When pBrep is given, its own native pointer is
    /// offered as the target. If the native call returns that same pointer, pBrep itself comes
    /// back. Any other non-null pointer is wrapped in a new OnBrep, and null means no result.
    /// </summary>
    public unsafe static OnBrep ON_BrepFromMesh(IOnMeshTopology mesh_topology, [MarshalAs(UnmanagedType.U1)] bool bTrimmedTriangles, OnBrep pBrep)
    {
      ON_MeshTopology* cptr = ((OnMeshTopology)mesh_topology).m_cptr;
      ON_Brep* ptr;
      ON_Brep* ptr2 = null;
      OnBrep onBrep;
      if (pBrep != null)
      {
        onBrep = new OnBrep(Module1.ON_Brep_New_Copy(pBrep.constNativePtr), true, null);
      }
      else
      {
        onBrep = null;
      }
      if (onBrep != null)
      {
        // ptr2 stays null when pBrep is null, which makes the native call behave like the
        // two-argument overload.
        ptr2 = (ON_Brep*)pBrep.m_ptr;
      }
      // mesh topology, flag and target are passed in that order; the flag conversion matches the
      // two-argument overload.
      ptr = (ON_Brep*)Module1.ON_BrepFromMesh(cptr, bTrimmedTriangles ? 1 : 0, ptr2);
      if (ptr == null)
      {
        return null;
      }
      // Pointer identity is the only test for an in-place result. For example, if pBrep wraps
      // native address A and the call returns A, pBrep is returned. If it returns B, a new OnBrep
      // over B is returned. Wrapping A again would leave two OnBrep objects over one native brep.
      if (ptr == ptr2)
      {
        return pBrep;
      }
      return new OnBrep(ptr, true, null);
    }

    /// <summary>
    /// Sphere to brep with no target, so any result is a newly wrapped native brep. Null from the
    /// native side gives null.
    /// </summary>
    public unsafe static OnBrep ON_BrepSphere(IOnSphere sphere)
    {
      ON_Brep* ptr = (ON_Brep*)Module1.ON_BrepSphere(((OnSphere)sphere).m_cptr, null);
      if (ptr == null)
      {
        return null;
      }
      return new OnBrep(ptr, true, null);
    }

    /// <summary>
    /// Same target pattern as the three-argument ON_BrepFromMesh: pBrep comes back when the native
    /// result is its own pointer, and otherwise a new OnBrep or null.
    /// </summary>
    public unsafe static OnBrep ON_BrepSphere(IOnSphere sphere, OnBrep pBrep)
    {
      ON_Sphere* cptr = ((OnSphere)sphere).m_cptr;
      ON_Brep* ptr;
      ON_Brep* ptr2 = null;
      OnBrep onBrep;
      if (pBrep != null)
      {
        onBrep = new OnBrep(Module1.ON_Brep_New_Copy(pBrep.constNativePtr), true, null);
      }
      else
      {
        onBrep = null;
      }
      if (onBrep != null)
      {
        ptr2 = (ON_Brep*)pBrep.m_ptr;
      }
      ptr = (ON_Brep*)Module1.ON_BrepSphere(cptr, ptr2);
      if (ptr == null)
      {
        return null;
      }
      if (ptr == ptr2)
      {
        return pBrep;
      }
      return new OnBrep(ptr, true, null);
    }

    /// <summary>
    /// Torus to brep with no target. A null native result gives null.
    /// </summary>
    public unsafe static OnBrep ON_BrepTorus(IOnTorus torus)
    {
      ON_Brep* ptr = (ON_Brep*)Module1.ON_BrepTorus(((OnTorus)torus).m_cptr, null);
      if (ptr == null)
      {
        return null;
      }
      return new OnBrep(ptr, true, null);
    }

    /// <summary>
    /// Torus form of the optional-target pattern. The identity test decides between returning pBrep
    /// and a new wrapper.
    /// </summary>
    public unsafe static OnBrep ON_BrepTorus(IOnTorus torus, OnBrep pBrep)
    {
      ON_Torus* cptr = ((OnTorus)torus).m_cptr;
      ON_Brep* ptr;
      ON_Brep* ptr2 = null;
      OnBrep onBrep;
      if (pBrep != null)
      {
        onBrep = new OnBrep(Module1.ON_Brep_New_Copy(pBrep.constNativePtr), true, null);
      }
      else
      {
        onBrep = null;
      }
      if (onBrep != null)
      {
        ptr2 = (ON_Brep*)pBrep.m_ptr;
      }
      ptr = (ON_Brep*)Module1.ON_BrepTorus(cptr, ptr2);
      if (ptr == null)
      {
        return null;
      }
      if (ptr == ptr2)
      {
        return pBrep;
      }
      return new OnBrep(ptr, true, null);
    }

    /// <summary>
    /// Each cap flag is turned into 1 or 0 by its own if/else. For example, bCapBottom true and
    /// bCapTop false give num 1 and value2 0, passed in that order.
    /// </summary>
    public unsafe static OnBrep ON_BrepCylinder(IOnCylinder cylinder, [MarshalAs(UnmanagedType.U1)] bool bCapBottom, [MarshalAs(UnmanagedType.U1)] bool bCapTop)
    {
      ON_Cylinder* cptr = ((OnCylinder)cylinder).m_cptr;
      int value;
      if (!bCapBottom)
      {
        value = 0;
      }
      else
      {
        value = 1;
      }
      int num = value;
      int value2;
      if (!bCapTop)
      {
        value2 = 0;
      }
      else
      {
        value2 = 1;
      }
      // A null target makes the native side supply any result, which is then wrapped below.
      ON_Brep* ptr = (ON_Brep*)Module1.ON_BrepCylinder(cptr, num, value2, null);
      if (ptr == null)
      {
        return null;
      }
      return new OnBrep(ptr, true, null);
    }

    /// <summary>
    /// Cylinder with cap flags and an optional target brep. It follows the identity test used by
    /// the other target overloads.
    /// </summary>
    public unsafe static OnBrep ON_BrepCylinder(IOnCylinder cylinder, [MarshalAs(UnmanagedType.U1)] bool bCapBottom, [MarshalAs(UnmanagedType.U1)] bool bCapTop, OnBrep pBrep)
    {
      ON_Cylinder* cptr = ((OnCylinder)cylinder).m_cptr;
      int value;
      if (!bCapBottom)
      {
        value = 0;
      }
      else
      {
        value = 1;
      }
      int num = value;
      int value2;
      if (!bCapTop)
      {
        value2 = 0;
      }
      else
      {
        value2 = 1;
      }
      int num2 = value2;
      ON_Brep* ptr;
      ON_Brep* ptr2 = null;
      OnBrep onBrep;
      if (pBrep != null)
      {
        onBrep = new OnBrep(Module1.ON_Brep_New_Copy(pBrep.constNativePtr), true, null);
      }
      else
      {
        onBrep = null;
      }
      if (onBrep != null)
      {
        ptr2 = (ON_Brep*)pBrep.m_ptr;
      }
      // Bottom cap, top cap, then target, the same order as the four-argument call above.
      ptr = (ON_Brep*)Module1.ON_BrepCylinder(cptr, num, num2, ptr2);
      if (ptr == null)
      {
        return null;
      }
      if (ptr == ptr2)
      {
        return pBrep;
      }
      return new OnBrep(ptr, true, null);
    }

    /// <summary>
    /// Cone has only a bottom-cap flag, converted to 1 or 0 as for the cylinder.
    /// </summary>
    public unsafe static OnBrep ON_BrepCone(IOnCone cone, [MarshalAs(UnmanagedType.U1)] bool bCapBottom)
    {
      ON_Cone* cptr = ((OnCone)cone).m_cptr;
      int value;
      if (!bCapBottom)
      {
        value = 0;
      }
      else
      {
        value = 1;
      }
      int num = value;
      ON_Brep* ptr = (ON_Brep*)Module1.ON_BrepCone(cptr, num, null);
      if (ptr == null)
      {
        return null;
      }
      return new OnBrep(ptr, true, null);
    }

    /// <summary>
    /// Cone with an optional target brep, using the same identity rule: the native return equal to
    /// pBrep's pointer returns pBrep.
    /// </summary>
    public unsafe static OnBrep ON_BrepCone(IOnCone cone, [MarshalAs(UnmanagedType.U1)] bool bCapBottom, OnBrep pBrep)
    {
      ON_Cone* cptr = ((OnCone)cone).m_cptr;
      int value;
      if (!bCapBottom)
      {
        value = 0;
      }
      else
      {
        value = 1;
      }
      int num = value;
      ON_Brep* ptr;
      ON_Brep* ptr2 = null;
      OnBrep onBrep;
      if (pBrep != null)
      {
        onBrep = new OnBrep(Module1.ON_Brep_New_Copy(pBrep.constNativePtr), true, null);
      }
      else
      {
        onBrep = null;
      }
      if (onBrep != null)
      {
        ptr2 = (ON_Brep*)pBrep.m_ptr;
      }
      ptr = (ON_Brep*)Module1.ON_BrepCone(cptr, num, ptr2);
      if (ptr == null)
      {
        return null;
      }
      if (ptr == ptr2)
      {
        return pBrep;
      }
      return new OnBrep(ptr, true, null);
    }

    /// <summary>
    /// Planar brep bounded by a curve. Plane and boundary are read only through their native
    /// pointers.
    /// </summary>
    public unsafe static OnBrep ON_BrepTrimmedPlane(IOnPlane plane, IOnCurve boundary)
    {
      ON_Plane* cptr = ((OnPlane)plane).m_cptr;
      ON_Curve* cptr2 = ((OnCurve)boundary).m_cptr;
      ON_Brep* ptr = (ON_Brep*)Module1.ON_BrepTrimmedPlane(cptr, cptr2, null);
      if (ptr == null)
      {
        return null;
      }
      return new OnBrep(ptr, true, null);
    }

    /// <summary>
    /// Target form of the trimmed plane, with the same identity rule deciding between pBrep and a
    /// new OnBrep.
    /// </summary>
    public unsafe static OnBrep ON_BrepTrimmedPlane(IOnPlane plane, IOnCurve boundary, OnBrep pBrep)
    {
      ON_Plane* cptr = ((OnPlane)plane).m_cptr;
      ON_Curve* cptr2 = ((OnCurve)boundary).m_cptr;
      ON_Brep* ptr;
      ON_Brep* ptr2 = null;
      OnBrep onBrep;
      if (pBrep != null)
      {
        onBrep = new OnBrep(Module1.ON_Brep_New_Copy(pBrep.constNativePtr), true, null);
      }
      else
      {
        onBrep = null;
      }
      if (onBrep != null)
      {
        ptr2 = (ON_Brep*)pBrep.m_ptr;
      }
      ptr = (ON_Brep*)Module1.ON_BrepTrimmedPlane(cptr, cptr2, ptr2);
      if (ptr == null)
      {
        return null;
      }
      if (ptr == ptr2)
      {
        return pBrep;
      }
      return new OnBrep(ptr, true, null);
    }

    /// <summary>
    /// Extrudes along path_curve with capping fixed to true. brep is passed by ref, but only its
    /// m_ptr is used and the variable is never reassigned, so its wrapper object stays the same.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_BrepExtrude(ref OnBrep brep, IOnCurve path_curve)
    {
      ON_Brep* m_ptr = (ON_Brep*)brep.m_ptr;
      ON_Curve* cptr = ((OnCurve)path_curve).m_cptr;
      return Module1.ON_BrepExtrude(m_ptr, cptr, true);
    }

    /// <summary>
    /// Same call with the cap choice passed through unchanged.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_BrepExtrude(ref OnBrep brep, IOnCurve path_curve, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool bCap)
    {
      ON_Brep* m_ptr = (ON_Brep*)brep.m_ptr;
      ON_Curve* cptr = ((OnCurve)path_curve).m_cptr;
      return Module1.ON_BrepExtrude(m_ptr, cptr, bCap);
    }

    /// <summary>
    /// The face, loop, edge and vertex extrusions share one shape: the brep's m_ptr, an index into
    /// the brep, and the path curve's m_cptr. Face and loop also take a cap flag, which the short
    /// overloads fix to true. No index is range-checked here, and the native int result is returned
    /// unchanged.
    /// </summary>
    public unsafe static int ON_BrepExtrudeFace(ref OnBrep brep, int face_index, IOnCurve path_curve)
    {
      ON_Brep* m_ptr = (ON_Brep*)brep.m_ptr;
      ON_Curve* cptr = ((OnCurve)path_curve).m_cptr;
      return Module1.ON_BrepExtrudeFace(m_ptr, face_index, cptr, true);
    }

    public unsafe static int ON_BrepExtrudeFace(ref OnBrep brep, int face_index, IOnCurve path_curve, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool bCap)
    {
      ON_Brep* m_ptr = (ON_Brep*)brep.m_ptr;
      ON_Curve* cptr = ((OnCurve)path_curve).m_cptr;
      return Module1.ON_BrepExtrudeFace(m_ptr, face_index, cptr, bCap);
    }

    public unsafe static int ON_BrepExtrudeLoop(ref OnBrep brep, int loop_index, IOnCurve path_curve)
    {
      ON_Brep* m_ptr = (ON_Brep*)brep.m_ptr;
      ON_Curve* cptr = ((OnCurve)path_curve).m_cptr;
      return Module1.ON_BrepExtrudeLoop(m_ptr, loop_index, cptr, true);
    }

    public unsafe static int ON_BrepExtrudeLoop(ref OnBrep brep, int loop_index, IOnCurve path_curve, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool bCap)
    {
      ON_Brep* m_ptr = (ON_Brep*)brep.m_ptr;
      ON_Curve* cptr = ((OnCurve)path_curve).m_cptr;
      return Module1.ON_BrepExtrudeLoop(m_ptr, loop_index, cptr, bCap);
    }

    /// <summary>
    /// Edge and vertex forms have no cap argument at all.
    /// </summary>
    public unsafe static int ON_BrepExtrudeEdge(ref OnBrep brep, int edge_index, IOnCurve path_curve)
    {
      ON_Brep* m_ptr = (ON_Brep*)brep.m_ptr;
      ON_Curve* cptr = ((OnCurve)path_curve).m_cptr;
      return Module1.ON_BrepExtrudeEdge(m_ptr, edge_index, cptr);
    }

    public unsafe static int ON_BrepExtrudeVertex(ref OnBrep brep, int vertex_index, IOnCurve path_curve)
    {
      ON_Brep* m_ptr = (ON_Brep*)brep.m_ptr;
      ON_Curve* cptr = ((OnCurve)path_curve).m_cptr;
      return Module1.ON_BrepExtrudeVertex(m_ptr, vertex_index, cptr);
    }

    /// <summary>
    /// The apex is read through constPointer and passed as the dereferenced point rather than as a
    /// pointer. Loop and edge variants below do the same.
    /// </summary>
    public unsafe static int ON_BrepConeFace(ref OnBrep brep, int face_index, IOn3dPoint apex_point)
    {
      ON_Brep* m_ptr = (ON_Brep*)brep.m_ptr;
      ON_3dPoint* cptr = ((On3dPoint)apex_point).constPointer;
      return Module1.ON_BrepConeFace(m_ptr, face_index, *cptr);
    }

    /// <summary>
    /// Loop variant returns the native bool rather than an int.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_BrepConeLoop(ref OnBrep brep, int loop_index, IOn3dPoint apex_point)
    {
      ON_Brep* m_ptr = (ON_Brep*)brep.m_ptr;
      ON_3dPoint* cptr = ((On3dPoint)apex_point).constPointer;
      return Module1.ON_BrepConeLoop(m_ptr, loop_index, *cptr);
    }

    public unsafe static int ON_BrepConeEdge(ref OnBrep brep, int edge_index, IOn3dPoint apex_point)
    {
      ON_Brep* m_ptr = (ON_Brep*)brep.m_ptr;
      ON_3dPoint* cptr = ((On3dPoint)apex_point).constPointer;
      return Module1.ON_BrepConeEdge(m_ptr, edge_index, *cptr);
    }

    /// <summary>
    /// Trims a curve to the given interval, which is passed dereferenced from its native pointer. A
    /// null native result gives null. Otherwise a new OnCurve wraps the returned curve, and the
    /// input curve object is not replaced.
    /// </summary>
    public unsafe static OnCurve ON_TrimCurve(IOnCurve curve, IOnInterval trim_parameters)
    {
      ON_Curve* cptr = ((OnCurve)curve).m_cptr;
      ON_Curve* ptr = (ON_Curve*)Module1.ON_TrimCurve(cptr, *((OnInterval)trim_parameters).m_cptr);
      if (ptr == null)
      {
        return null;
      }
      return new OnCurve(ptr, true, null);
    }

    /// <summary>
    /// Both curves are handed over through m_ptr, not the read-only pointers used for plain inputs
    /// elsewhere. end0 and end1 pass through unchecked, and neither ref variable is reassigned.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_ForceMatchCurveEnds(ref OnCurve Crv0, int end0, ref OnCurve Crv1, int end1)
    {
      ON_Curve* m_ptr = (ON_Curve*)Crv0.m_ptr;
      ON_Curve* m_ptr2 = (ON_Curve*)Crv1.m_ptr;
      return Module1.ON_ForceMatchCurveEnds(m_ptr, end0, m_ptr2, end1);
    }

    /// <summary>
    /// The error and warning counts are read straight from the native side, and nothing is cached
    /// here.
    /// </summary>
    public static int ON_GetErrorCount()
    {
      return Module1.ON_GetErrorCount();
    }

    public static int ON_GetWarningCount()
    {
      return Module1.ON_GetWarningCount();
    }

    public static int ON_GetDebugBreak()
    {
      return Module1.ON_GetDebugBreak();
    }

    /// <summary>
    /// The debug switches are plain ints handed to the native setters unchanged. ON_GetDebugBreak
    /// and ON_GetDebugErrorMessage read them back.
    /// </summary>
    public static void ON_EnableDebugBreak(int bEnableDebugBreak)
    {
      Module1.ON_EnableDebugBreak(bEnableDebugBreak);
    }

    public static int ON_GetDebugErrorMessage()
    {
      return Module1.ON_GetDebugErrorMessage();
    }

    public static void ON_EnableDebugErrorMessage(int bEnableDebugErrorMessage)
    {
      Module1.ON_EnableDebugErrorMessage(bEnableDebugErrorMessage);
    }

    /// <summary>
    /// degree, i and t pass through with no validation on this side.
    /// </summary>
    public static double ON_EvaluateBernsteinBasis(int degree, int i, double t)
    {
      return Module1.ON_EvaluateBernsteinBasis(degree, i, t);
    }

    /// <summary>
    /// Dot products dispatch on vector type. Double vectors return double and float vectors return
    /// float, matching the native overload picked.
    /// </summary>
    public unsafe static double ON_DotProduct(IOn3dVector arg1, IOn3dVector arg2)
    {
      ON_3dVector* cptr = ((On3dVector)arg1).m_cptr;
      ON_3dVector* cptr2 = ((On3dVector)arg2).m_cptr;
      return Module1.ON_DotProduct(cptr, cptr2);
    }

    public unsafe static double ON_DotProduct(IOn2dVector arg1, IOn2dVector arg2)
    {
      ON_2dVector* cptr = ((On2dVector)arg1).m_cptr;
      ON_2dVector* cptr2 = ((On2dVector)arg2).m_cptr;
      return Module1.ON_DotProduct(cptr, cptr2);
    }

    public unsafe static float ON_DotProduct(IOn3fVector arg1, IOn3fVector arg2)
    {
      ON_3fVector* cptr = ((On3fVector)arg1).m_cptr;
      ON_3fVector* cptr2 = ((On3fVector)arg2).m_cptr;
      return Module1.ON_DotProduct(cptr, cptr2);
    }

    /// <summary>
    /// The 2f form reads constNativePointer, while the other vector forms read m_cptr.
    /// </summary>
    public unsafe static float ON_DotProduct(IOn2fVector arg1, IOn2fVector arg2)
    {
      ON_2fVector* cptr = ((On2fVector)arg1).constNativePointer;
      ON_2fVector* cptr2 = ((On2fVector)arg2).constNativePointer;
      return Module1.ON_DotProduct(cptr, cptr2);
    }

    /// <summary>
    /// Triple product of three double vectors, read only through m_cptr. The float overload below
    /// mirrors it.
    /// </summary>
    public unsafe static double ON_TripleProduct(IOn3dVector arg1, IOn3dVector arg2, IOn3dVector arg3)
    {
      ON_3dVector* cptr = ((On3dVector)arg1).m_cptr;
      ON_3dVector* cptr2 = ((On3dVector)arg2).m_cptr;
      ON_3dVector* cptr3 = ((On3dVector)arg3).m_cptr;
      return Module1.ON_TripleProduct(cptr, cptr2, cptr3);
    }

    public unsafe static float ON_TripleProduct(IOn3fVector arg1, IOn3fVector arg2, IOn3fVector arg3)
    {
      ON_3fVector* cptr = ((On3fVector)arg1).m_cptr;
      ON_3fVector* cptr2 = ((On3fVector)arg2).m_cptr;
      ON_3fVector* cptr3 = ((On3fVector)arg3).m_cptr;
      return Module1.ON_TripleProduct(cptr, cptr2, cptr3);
    }

    /// <summary>
    /// Each ON_Intersect overload downcasts its inputs, passes the ref result object's m_ptr as the
    /// native output argument, and returns the native int or bool unchanged. None of the ref
    /// variables is reassigned.
    /// </summary>
    public unsafe static int ON_Intersect(IOnSphere sphere0, IOnSphere sphere1, ref OnCircle circle)
    {
      ON_Sphere* cptr = ((OnSphere)sphere0).m_cptr;
      ON_Sphere* cptr2 = ((OnSphere)sphere1).m_cptr;
      ON_Circle* m_ptr = (ON_Circle*)circle.m_ptr;
      return Module1.ON_Intersect(cptr, cptr2, m_ptr);
    }

    /// <summary>
    /// Box and line test. tolerance passes through, and line_parameters supplies the native
    /// interval that receives the line parameters.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_Intersect(IOnBoundingBox bbox, IOnLine line, double tolerance, ref OnInterval line_parameters)
    {
      ON_BoundingBox* cptr = ((OnBoundingBox)bbox).m_cptr;
      ON_Line* cptr2 = ((OnLine)line).m_cptr;
      ON_Interval* m_ptr = (ON_Interval*)line_parameters.m_ptr;
      return Module1.ON_Intersect(cptr, cptr2, tolerance, m_ptr);
    }

    /// <summary>
    /// Line against cylinder, with two point outputs. The sphere form below has the same argument
    /// layout.
    /// </summary>
    public unsafe static int ON_Intersect(IOnLine line, IOnCylinder cylinder, ref On3dPoint first_point, ref On3dPoint second_point)
    {
      ON_Line* cptr = ((OnLine)line).m_cptr;
      ON_Cylinder* cptr2 = ((OnCylinder)cylinder).m_cptr;
      ON_3dPoint* m_ptr = (ON_3dPoint*)first_point.m_ptr;
      ON_3dPoint* m_ptr2 = (ON_3dPoint*)second_point.m_ptr;
      return Module1.ON_Intersect(cptr, cptr2, m_ptr, m_ptr2);
    }

    public unsafe static int ON_Intersect(IOnLine line, IOnSphere sphere, ref On3dPoint first_point, ref On3dPoint second_point)
    {
      ON_Line* cptr = ((OnLine)line).m_cptr;
      ON_Sphere* cptr2 = ((OnSphere)sphere).m_cptr;
      ON_3dPoint* m_ptr = (ON_3dPoint*)first_point.m_ptr;
      ON_3dPoint* m_ptr2 = (ON_3dPoint*)second_point.m_ptr;
      return Module1.ON_Intersect(cptr, cptr2, m_ptr, m_ptr2);
    }

    public unsafe static int ON_Intersect(IOnPlane plane, IOnSphere sphere, ref OnCircle circle)
    {
      ON_Plane* cptr = ((OnPlane)plane).m_cptr;
      ON_Sphere* cptr2 = ((OnSphere)sphere).m_cptr;
      ON_Circle* m_ptr = (ON_Circle*)circle.m_ptr;
      return Module1.ON_Intersect(cptr, cptr2, m_ptr);
    }

    /// <summary>
    /// Three planes with one point output. The two-plane form below has a line output.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_Intersect(IOnPlane planeA, IOnPlane planeB, IOnPlane planeC, ref On3dPoint resultPoint)
    {
      ON_Plane* cptr = ((OnPlane)planeA).m_cptr;
      ON_Plane* cptr2 = ((OnPlane)planeB).m_cptr;
      ON_Plane* cptr3 = ((OnPlane)planeC).m_cptr;
      ON_3dPoint* m_ptr = (ON_3dPoint*)resultPoint.m_ptr;
      return Module1.ON_Intersect(cptr, cptr2, cptr3, m_ptr);
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_Intersect(IOnPlane planeA, IOnPlane planeB, ref OnLine resultLine)
    {
      ON_Plane* cptr = ((OnPlane)planeA).m_cptr;
      ON_Plane* cptr2 = ((OnPlane)planeB).m_cptr;
      ON_Line* m_ptr = (ON_Line*)resultLine.m_ptr;
      return Module1.ON_Intersect(cptr, cptr2, m_ptr);
    }

    /// <summary>
    /// Pass-through numeric helpers follow. They do no checks on this side.
    /// </summary>
    public static double ON_DomainTolerance(double start, double end)
    {
      return Module1.ON_DomainTolerance(start, end);
    }

    public static int ON_KnotCount(int order, int cv_count)
    {
      return Module1.ON_KnotCount(order, cv_count);
    }

    /// <summary>
    /// Checks one double in native code and returns the native bool.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public static bool ON_IsValid(double x)
    {
      return Module1.ON_IsValid(x);
    }

    public static double ON_BinomialCoefficient(int i, int j)
    {
      return Module1.ON_BinomialCoefficient(i, j);
    }

    public static double ON_TrinomialCoefficient(int i, int j, int k)
    {
      return Module1.ON_TrinomialCoefficient(i, j, k);
    }

    /// <summary>
    /// The native int result is compared with 1 exactly, so only a return of 1 maps to true. A 0,
    /// or any other value, maps to false. The same rule holds in the three Ev/Pullback methods
    /// below.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_EvNormalPartials(IOn3dVector ds, IOn3dVector dt, IOn3dVector dss, IOn3dVector dst, IOn3dVector dtt, ref On3dVector ns, ref On3dVector nt)
    {
      ON_3dVector* cptr = ((On3dVector)ds).m_cptr;
      ON_3dVector* cptr2 = ((On3dVector)dt).m_cptr;
      ON_3dVector* cptr3 = ((On3dVector)dss).m_cptr;
      ON_3dVector* cptr4 = ((On3dVector)dst).m_cptr;
      ON_3dVector* cptr5 = ((On3dVector)dtt).m_cptr;
      ON_3dVector* m_ptr = (ON_3dVector*)ns.m_ptr;
      ON_3dVector* m_ptr2 = (ON_3dVector*)nt.m_ptr;
      return 1 == Module1.ON_EvNormalPartials(cptr, cptr2, cptr3, cptr4, cptr5, m_ptr, m_ptr2);
    }

    /// <summary>
    /// vec and dist come first, then the five surface derivatives. The 2d result is passed through
    /// pullback's m_ptr.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_Pullback3dVector(IOn3dVector vec, double dist, IOn3dVector ds, IOn3dVector dt, IOn3dVector dss, IOn3dVector dst, IOn3dVector dtt, ref On2dVector pullback)
    {
      ON_3dVector* cptr = ((On3dVector)vec).m_cptr;
      ON_3dVector* cptr2 = ((On3dVector)ds).m_cptr;
      ON_3dVector* cptr3 = ((On3dVector)dt).m_cptr;
      ON_3dVector* cptr4 = ((On3dVector)dss).m_cptr;
      ON_3dVector* cptr5 = ((On3dVector)dst).m_cptr;
      ON_3dVector* cptr6 = ((On3dVector)dtt).m_cptr;
      ON_2dVector* m_ptr = (ON_2dVector*)pullback.m_ptr;
      return 1 == Module1.ON_Pullback3dVector(cptr, dist, cptr2, cptr3, cptr4, cptr5, cptr6, m_ptr);
    }

    /// <summary>
    /// limit_dir passes through unchanged along with the five derivatives. The unit normal output
    /// is given as unit_normal's m_ptr.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_EvNormal(int limit_dir, IOn3dVector Du, IOn3dVector Dv, IOn3dVector Duu, IOn3dVector Duv, IOn3dVector Dvv, ref On3dVector unit_normal)
    {
      ON_3dVector* cptr = ((On3dVector)Du).m_cptr;
      ON_3dVector* cptr2 = ((On3dVector)Dv).m_cptr;
      ON_3dVector* cptr3 = ((On3dVector)Duu).m_cptr;
      ON_3dVector* cptr4 = ((On3dVector)Duv).m_cptr;
      ON_3dVector* cptr5 = ((On3dVector)Dvv).m_cptr;
      ON_3dVector* m_ptr = (ON_3dVector*)unit_normal.m_ptr;
      return 1 == Module1.ON_EvNormal(limit_dir, cptr, cptr2, cptr3, cptr4, cptr5, m_ptr);
    }

    /// <summary>
    /// Both derivatives are read through m_cptr, and tangent and curvature outputs are passed
    /// through their m_ptr. The result uses the exact-1 rule.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_EvCurvature(IOn3dVector first_derivative, IOn3dVector second_derivative, ref On3dVector uint_tangent, ref On3dVector curvature)
    {
      ON_3dVector* cptr = ((On3dVector)first_derivative).m_cptr;
      ON_3dVector* cptr2 = ((On3dVector)second_derivative).m_cptr;
      ON_3dVector* m_ptr = (ON_3dVector*)uint_tangent.m_ptr;
      ON_3dVector* m_ptr2 = (ON_3dVector*)curvature.m_ptr;
      return 1 == Module1.ON_EvCurvature(cptr, cptr2, m_ptr, m_ptr2);
    }

    /// <summary>
    /// The shortest overload. The point, first-derivative and second-derivative tolerances all
    /// default to On_ZERO_TOLERANCE (1e-12), the cos-angle slot to the fixed 0.9998476951563913,
    /// and the curvature slot to On_SQRT_EPSILON. The points and vectors are passed dereferenced,
    /// and the result uses the exact-1 rule.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_IsContinuous(OnEnumerations.continuity c, IOn3dPoint Pa, IOn3dVector D1a, IOn3dVector D2a, IOn3dPoint Pb, IOn3dVector D1b, IOn3dVector D2b)
    {
      ON_3dPoint* cptr = ((On3dPoint)Pa).constPointer;
      ON_3dVector* cptr2 = ((On3dVector)D1a).m_cptr;
      ON_3dVector* cptr3 = ((On3dVector)D2a).m_cptr;
      ON_3dPoint* cptr4 = ((On3dPoint)Pb).constPointer;
      ON_3dVector* cptr5 = ((On3dVector)D1b).m_cptr;
      ON_3dVector* cptr6 = ((On3dVector)D2b).m_cptr;
      return 1 == Module1.ON_IsContinuous((ON.continuity)c, *cptr, *cptr2, *cptr3, *cptr4, *cptr5, *cptr6, On_ZERO_TOLERANCE, On_ZERO_TOLERANCE, On_ZERO_TOLERANCE, 0.9998476951563913, On_SQRT_EPSILON);
    }

    /// <summary>
    /// Each longer overload replaces the next default in order. Here point_tolerance comes in, so
    /// 0.001 sends (0.001, 1e-12, 1e-12, 0.9998476951563913, On_SQRT_EPSILON).
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_IsContinuous(OnEnumerations.continuity c, IOn3dPoint Pa, IOn3dVector D1a, IOn3dVector D2a, IOn3dPoint Pb, IOn3dVector D1b, IOn3dVector D2b, double point_tolerance)
    {
      ON_3dPoint* cptr = ((On3dPoint)Pa).constPointer;
      ON_3dVector* cptr2 = ((On3dVector)D1a).m_cptr;
      ON_3dVector* cptr3 = ((On3dVector)D2a).m_cptr;
      ON_3dPoint* cptr4 = ((On3dPoint)Pb).constPointer;
      ON_3dVector* cptr5 = ((On3dVector)D1b).m_cptr;
      ON_3dVector* cptr6 = ((On3dVector)D2b).m_cptr;
      return 1 == Module1.ON_IsContinuous((ON.continuity)c, *cptr, *cptr2, *cptr3, *cptr4, *cptr5, *cptr6, point_tolerance, On_ZERO_TOLERANCE, On_ZERO_TOLERANCE, 0.9998476951563913, On_SQRT_EPSILON);
    }

    /// <summary>
    /// Adds d1_tolerance. For example, (0.001, 0.01) sends (0.001, 0.01, 1e-12, 0.9998476951563913,
    /// On_SQRT_EPSILON).
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_IsContinuous(OnEnumerations.continuity c, IOn3dPoint Pa, IOn3dVector D1a, IOn3dVector D2a, IOn3dPoint Pb, IOn3dVector D1b, IOn3dVector D2b, double point_tolerance, double d1_tolerance)
    {
      ON_3dPoint* cptr = ((On3dPoint)Pa).constPointer;
      ON_3dVector* cptr2 = ((On3dVector)D1a).m_cptr;
      ON_3dVector* cptr3 = ((On3dVector)D2a).m_cptr;
      ON_3dPoint* cptr4 = ((On3dPoint)Pb).constPointer;
      ON_3dVector* cptr5 = ((On3dVector)D1b).m_cptr;
      ON_3dVector* cptr6 = ((On3dVector)D2b).m_cptr;
      return 1 == Module1.ON_IsContinuous((ON.continuity)c, *cptr, *cptr2, *cptr3, *cptr4, *cptr5, *cptr6, point_tolerance, d1_tolerance, On_ZERO_TOLERANCE, 0.9998476951563913, On_SQRT_EPSILON);
    }

    /// <summary>
    /// Adds d2_tolerance, leaving only the cos-angle and curvature slots defaulted.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_IsContinuous(OnEnumerations.continuity c, IOn3dPoint Pa, IOn3dVector D1a, IOn3dVector D2a, IOn3dPoint Pb, IOn3dVector D1b, IOn3dVector D2b, double point_tolerance, double d1_tolerance, double d2_tolerance)
    {
      ON_3dPoint* cptr = ((On3dPoint)Pa).constPointer;
      ON_3dVector* cptr2 = ((On3dVector)D1a).m_cptr;
      ON_3dVector* cptr3 = ((On3dVector)D2a).m_cptr;
      ON_3dPoint* cptr4 = ((On3dPoint)Pb).constPointer;
      ON_3dVector* cptr5 = ((On3dVector)D1b).m_cptr;
      ON_3dVector* cptr6 = ((On3dVector)D2b).m_cptr;
      return 1 == Module1.ON_IsContinuous((ON.continuity)c, *cptr, *cptr2, *cptr3, *cptr4, *cptr5, *cptr6, point_tolerance, d1_tolerance, d2_tolerance, 0.9998476951563913, On_SQRT_EPSILON);
    }

    /// <summary>
    /// Adds cos_angle_tolerance, leaving only the curvature tolerance at On_SQRT_EPSILON.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_IsContinuous(OnEnumerations.continuity c, IOn3dPoint Pa, IOn3dVector D1a, IOn3dVector D2a, IOn3dPoint Pb, IOn3dVector D1b, IOn3dVector D2b, double point_tolerance, double d1_tolerance, double d2_tolerance, double cos_angle_tolerance)
    {
      ON_3dPoint* cptr = ((On3dPoint)Pa).constPointer;
      ON_3dVector* cptr2 = ((On3dVector)D1a).m_cptr;
      ON_3dVector* cptr3 = ((On3dVector)D2a).m_cptr;
      ON_3dPoint* cptr4 = ((On3dPoint)Pb).constPointer;
      ON_3dVector* cptr5 = ((On3dVector)D1b).m_cptr;
      ON_3dVector* cptr6 = ((On3dVector)D2b).m_cptr;
      return 1 == Module1.ON_IsContinuous((ON.continuity)c, *cptr, *cptr2, *cptr3, *cptr4, *cptr5, *cptr6, point_tolerance, d1_tolerance, d2_tolerance, cos_angle_tolerance, On_SQRT_EPSILON);
    }

    /// <summary>
    /// Every tolerance is given, so nothing is defaulted.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_IsContinuous(OnEnumerations.continuity c, IOn3dPoint Pa, IOn3dVector D1a, IOn3dVector D2a, IOn3dPoint Pb, IOn3dVector D1b, IOn3dVector D2b, double point_tolerance, double d1_tolerance, double d2_tolerance, double cos_angle_tolerance, double curvature_tolerance)
    {
      ON_3dPoint* cptr = ((On3dPoint)Pa).constPointer;
      ON_3dVector* cptr2 = ((On3dVector)D1a).m_cptr;
      ON_3dVector* cptr3 = ((On3dVector)D2a).m_cptr;
      ON_3dPoint* cptr4 = ((On3dPoint)Pb).constPointer;
      ON_3dVector* cptr5 = ((On3dVector)D1b).m_cptr;
      ON_3dVector* cptr6 = ((On3dVector)D2b).m_cptr;
      return 1 == Module1.ON_IsContinuous((ON.continuity)c, *cptr, *cptr2, *cptr3, *cptr4, *cptr5, *cptr6, point_tolerance, d1_tolerance, d2_tolerance, cos_angle_tolerance, curvature_tolerance);
    }

    /// <summary>
    /// Tests an array of 4d points against a line. An empty array returns 0 at once, without
    /// reading bbox or line and without any native call.
    /// </summary>
    public unsafe static int ON_ArePointsOnLine(IArrayOn4dPoint points, IOnBoundingBox bbox, IOnLine line, double tolerance)
    {
      int num = points.Count();
      if (num < 1)
      {
        return 0;
      }
      ArrayOn4dPoint arrayOn4dPoint = (ArrayOn4dPoint)points;
      // Reads the 4 bytes at offset 4 of the native array object as an int and uses that value as
      // the address of the first coordinate. The native call then walks the points from there.
      double* ptr = (double*)(*(int*)((byte*)arrayOn4dPoint.m_cptr + 4));
      ON_BoundingBox* cptr = ((OnBoundingBox)bbox).m_cptr;
      ON_Line* cptr2 = ((OnLine)line).m_cptr;
      // Across the three overloads the leading ints follow the element type. 4d points send (3, 1,
      // count, 4), 3d send (3, 0, count, 3) and 2d send (2, 0, count, 2). The fourth value always
      // equals the number of doubles per point.
      return Module1.ON_ArePointsOnLine(3, 1, num, 4, ptr, cptr, cptr2, tolerance);
    }

    /// <summary>
    /// 3d-point form. The empty check and buffer read are the same as above.
    /// </summary>
    public unsafe static int ON_ArePointsOnLine(IArrayOn3dPoint points, IOnBoundingBox bbox, IOnLine line, double tolerance)
    {
      int num = points.Count();
      if (num < 1)
      {
        return 0;
      }
      ArrayOn3dPoint arrayOn3dPoint = (ArrayOn3dPoint)points;
      double* ptr = (double*)(*(int*)((byte*)arrayOn3dPoint.m_cptr + 4));
      ON_BoundingBox* cptr = ((OnBoundingBox)bbox).m_cptr;
      ON_Line* cptr2 = ((OnLine)line).m_cptr;
      return Module1.ON_ArePointsOnLine(3, 0, num, 3, ptr, cptr, cptr2, tolerance);
    }

    /// <summary>
    /// 2d-point form, sending 2 as both the first and the fourth argument.
    /// </summary>
    public unsafe static int ON_ArePointsOnLine(IArrayOn2dPoint points, IOnBoundingBox bbox, IOnLine line, double tolerance)
    {
      int num = points.Count();
      if (num < 1)
      {
        return 0;
      }
      ArrayOn2dPoint arrayOn2dPoint = (ArrayOn2dPoint)points;
      double* ptr = (double*)(*(int*)((byte*)arrayOn2dPoint.m_cptr + 4));
      ON_BoundingBox* cptr = ((OnBoundingBox)bbox).m_cptr;
      ON_Line* cptr2 = ((OnLine)line).m_cptr;
      return Module1.ON_ArePointsOnLine(2, 0, num, 2, ptr, cptr, cptr2, tolerance);
    }

    /// <summary>
    /// Plane tests repeat the line tests exactly: same empty-array shortcut returning 0, same
    /// buffer read, and the same leading ints for 4d, 3d and 2d points.
    /// </summary>
    public unsafe static int ON_ArePointsOnPlane(IArrayOn4dPoint points, IOnBoundingBox bbox, IOnPlane plane, double tolerance)
    {
      int num = points.Count();
      if (num < 1)
      {
        return 0;
      }
      ArrayOn4dPoint arrayOn4dPoint = (ArrayOn4dPoint)points;
      double* ptr = (double*)(*(int*)((byte*)arrayOn4dPoint.m_cptr + 4));
      ON_BoundingBox* cptr = ((OnBoundingBox)bbox).m_cptr;
      ON_Plane* cptr2 = ((OnPlane)plane).m_cptr;
      return Module1.ON_ArePointsOnPlane(3, 1, num, 4, ptr, cptr, cptr2, tolerance);
    }

    public unsafe static int ON_ArePointsOnPlane(IArrayOn3dPoint points, IOnBoundingBox bbox, IOnPlane plane, double tolerance)
    {
      int num = points.Count();
      if (num < 1)
      {
        return 0;
      }
      ArrayOn3dPoint arrayOn3dPoint = (ArrayOn3dPoint)points;
      double* ptr = (double*)(*(int*)((byte*)arrayOn3dPoint.m_cptr + 4));
      ON_BoundingBox* cptr = ((OnBoundingBox)bbox).m_cptr;
      ON_Plane* cptr2 = ((OnPlane)plane).m_cptr;
      return Module1.ON_ArePointsOnPlane(3, 0, num, 3, ptr, cptr, cptr2, tolerance);
    }

    public unsafe static int ON_ArePointsOnPlane(IArrayOn2dPoint points, IOnBoundingBox bbox, IOnPlane plane, double tolerance)
    {
      int num = points.Count();
      if (num < 1)
      {
        return 0;
      }
      ArrayOn2dPoint arrayOn2dPoint = (ArrayOn2dPoint)points;
      double* ptr = (double*)(*(int*)((byte*)arrayOn2dPoint.m_cptr + 4));
      ON_BoundingBox* cptr = ((OnBoundingBox)bbox).m_cptr;
      ON_Plane* cptr2 = ((OnPlane)plane).m_cptr;
      return Module1.ON_ArePointsOnPlane(2, 0, num, 2, ptr, cptr, cptr2, tolerance);
    }

    /// <summary>
    /// function_index, x and y pass through unchanged.
    /// </summary>
    public static double ON_TestMathFunction(int function_index, double x, double y)
    {
      return Module1.ON_TestMathFunction(function_index, x, y);
    }

    /// <summary>
    /// Min and max are computed natively for int, float and double, with the overload chosen by
    /// argument type. ON_Max(1, 2.5) picks the double form and returns 2.5.
    /// </summary>
    public static int ON_Max(int a, int b)
    {
      return Module1.ON_Max(a, b);
    }

    public static float ON_Max(float a, float b)
    {
      return Module1.ON_Max(a, b);
    }

    public static double ON_Max(double a, double b)
    {
      return Module1.ON_Max(a, b);
    }

    public static int ON_Min(int a, int b)
    {
      return Module1.ON_Min(a, b);
    }

    public static float ON_Min(float a, float b)
    {
      return Module1.ON_Min(a, b);
    }

    public static double ON_Min(double a, double b)
    {
      return Module1.ON_Min(a, b);
    }

    /// <summary>
    /// Rounds in native code and returns an int.
    /// </summary>
    public static int ON_Round(double x)
    {
      return Module1.ON_Round(x);
    }

    /// <summary>
    /// Meshes a surface with density 0 and no target mesh. Null from the native side gives null,
    /// and otherwise a new OnMesh wraps the result.
    /// </summary>
    public unsafe static OnMesh ON_MeshSurface(IOnSurface surface)
    {
      ON_Mesh* ptr = (ON_Mesh*)Module1.ON_MeshSurface(((OnSurface)surface).m_cptr, 0, null);
      if (ptr == null)
      {
        return null;
      }
      return new OnMesh(ptr, true, null);
    }

    /// <summary>
    /// Same as above with the caller's mesh_density passed through.
    /// </summary>
    public unsafe static OnMesh ON_MeshSurface(IOnSurface surface, int mesh_density)
    {
      ON_Mesh* ptr = (ON_Mesh*)Module1.ON_MeshSurface(((OnSurface)surface).m_cptr, mesh_density, null);
      if (ptr == null)
      {
        return null;
      }
      return new OnMesh(ptr, true, null);
    }

    /// <summary>
    /// mesh's own m_ptr is offered directly as the target. If the native call returns that pointer,
    /// mesh is returned. Any other non-null result gets a new wrapper.
    /// </summary>
    public unsafe static OnMesh ON_MeshSurface(IOnSurface surface, int mesh_density, OnMesh mesh)
    {
      ON_Surface* cptr = ((OnSurface)surface).m_cptr;
      ON_Mesh* ptr;
      ON_Mesh* ptr2 = null;
      if (mesh != null)
      {
        ptr2 = (ON_Mesh*)mesh.m_ptr;
      }
      ptr = (ON_Mesh*)Module1.ON_MeshSurface(cptr, mesh_density, ptr2);
      if (ptr == null)
      {
        return null;
      }
      if (ptr == ptr2)
      {
        return mesh;
      }
      return new OnMesh(ptr, true, null);
    }

    /// <summary>
    /// bCleanMesh is passed as a bool, not converted to 0 or 1 like the brep flags.
    /// </summary>
    public unsafe static OnMesh ON_ControlPolygonMesh(IOnNurbsSurface nurbs_surface, [MarshalAs(UnmanagedType.U1)] bool bCleanMesh)
    {
      ON_Mesh* ptr = (ON_Mesh*)Module1.ON_ControlPolygonMesh(((OnNurbsSurface)nurbs_surface).m_cptr, bCleanMesh, null);
      if (ptr == null)
      {
        return null;
      }
      return new OnMesh(ptr, true, null);
    }

    /// <summary>
    /// Optional-target form. input_mesh is returned when the native result is its own pointer.
    /// </summary>
    public unsafe static OnMesh ON_ControlPolygonMesh(IOnNurbsSurface nurbs_surface, [MarshalAs(UnmanagedType.U1)] bool bCleanMesh, OnMesh input_mesh)
    {
      ON_NurbsSurface* cptr = ((OnNurbsSurface)nurbs_surface).m_cptr;
      ON_Mesh* ptr;
      ON_Mesh* ptr2 = null;
      if (input_mesh != null)
      {
        ptr2 = (ON_Mesh*)input_mesh.m_ptr;
      }
      ptr = (ON_Mesh*)Module1.ON_ControlPolygonMesh(cptr, bCleanMesh, ptr2);
      if (ptr == null)
      {
        return null;
      }
      if (ptr == ptr2)
      {
        return input_mesh;
      }
      return new OnMesh(ptr, true, null);
    }

    /// <summary>
    /// The cage is read through ConstNativePointer, and cage_xform's m_ptr is the output argument.
    /// The native bool is returned unchanged, and cage_xform is not reassigned.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_GetCageXform(IOnNurbsCage cage, ref OnXform cage_xform)
    {
      ON_NurbsCage* cptr = ((OnNurbsCage)cage).ConstNativePointer;
      ON_Xform* m_ptr = (ON_Xform*)cage_xform.m_ptr;
      return Module1.ON_GetCageXform(cptr, m_ptr);
    }

    /// <summary>
    /// Builds a NURBS surface from four corner points passed as const pointers in the order P, Q,
    /// R, S. It has no target, so any result is wrapped new.
    /// </summary>
    public unsafe static OnNurbsSurface ON_NurbsSurfaceQuadrilateral(IOn3dPoint P, IOn3dPoint Q, IOn3dPoint R, IOn3dPoint S)
    {
      ON_3dPoint* cptr = ((On3dPoint)P).constPointer;
      ON_3dPoint* cptr2 = ((On3dPoint)Q).constPointer;
      ON_3dPoint* cptr3 = ((On3dPoint)R).constPointer;
      ON_3dPoint* cptr4 = ((On3dPoint)S).constPointer;
      ON_NurbsSurface* ptr = (ON_NurbsSurface*)Module1.ON_NurbsSurfaceQuadrilateral(cptr, cptr2, cptr3, cptr4, null);
      if (ptr == null)
      {
        return null;
      }
      return new OnNurbsSurface(ptr, true, null);
    }

    /// <summary>
    /// nurbs_surface.m_ptr is already an ON_NurbsSurface pointer, so it needs no cast. The identity
    /// test works as for meshes.
    /// </summary>
    public unsafe static OnNurbsSurface ON_NurbsSurfaceQuadrilateral(IOn3dPoint P, IOn3dPoint Q, IOn3dPoint R, IOn3dPoint S, OnNurbsSurface nurbs_surface)
    {
      ON_3dPoint* cptr = ((On3dPoint)P).constPointer;
      ON_3dPoint* cptr2 = ((On3dPoint)Q).constPointer;
      ON_3dPoint* cptr3 = ((On3dPoint)R).constPointer;
      ON_3dPoint* cptr4 = ((On3dPoint)S).constPointer;
      ON_NurbsSurface* ptr;
      ON_NurbsSurface* ptr2 = null;
      if (nurbs_surface != null)
      {
        ptr2 = nurbs_surface.m_ptr;
      }
      ptr = (ON_NurbsSurface*)Module1.ON_NurbsSurfaceQuadrilateral(cptr, cptr2, cptr3, cptr4, ptr2);
      if (ptr == null)
      {
        return null;
      }
      if (ptr == ptr2)
      {
        return nurbs_surface;
      }
      return new OnNurbsSurface(ptr, true, null);
    }

    /// <summary>
    /// Hands both native arrays over: the point array's m_cptr as input and hull's m_ptr for the
    /// plane equations. The int result comes back unchanged. Unlike ON_ArePointsOnLine, an empty
    /// array is not screened here.
    /// </summary>
    public unsafe static int ON_Get3dConvexHull(IArrayOn3dPoint points, ref ArrayOnPlaneEquation hull)
    {
      ArrayOn3dPoint arrayOn3dPoint = (ArrayOn3dPoint)points;
      NativeArrayOn3dPoint* cptr = arrayOn3dPoint.m_cptr;
      NativePlaneEquationArray* m_ptr = (NativePlaneEquationArray*)hull.m_ptr;
      return Module1.ON_Get3dConvexHull(cptr, m_ptr);
    }

    /// <summary>
    /// 2d wedge product of A and B in that order, computed natively. Swapping the arguments calls
    /// the native function with them reversed.
    /// </summary>
    public unsafe static double ON_WedgeProduct(IOn2dVector A, IOn2dVector B)
    {
      ON_2dVector* cptr = ((On2dVector)A).m_cptr;
      ON_2dVector* cptr2 = ((On2dVector)B).m_cptr;
      return Module1.ON_WedgeProduct(cptr, cptr2);
    }

    /// <summary>
    /// Frame tests come in 3d forms with three vectors and 2d forms with two, each returning the
    /// native bool unchanged.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_IsOrthogonalFrame(IOn3dVector X, IOn3dVector Y, IOn3dVector Z)
    {
      ON_3dVector* cptr = ((On3dVector)X).m_cptr;
      ON_3dVector* cptr2 = ((On3dVector)Y).m_cptr;
      ON_3dVector* cptr3 = ((On3dVector)Z).m_cptr;
      return Module1.ON_IsOrthogonalFrame(cptr, cptr2, cptr3);
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_IsOrthogonalFrame(IOn2dVector X, IOn2dVector Y)
    {
      ON_2dVector* cptr = ((On2dVector)X).m_cptr;
      ON_2dVector* cptr2 = ((On2dVector)Y).m_cptr;
      return Module1.ON_IsOrthogonalFrame(cptr, cptr2);
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_IsOrthonormalFrame(IOn3dVector X, IOn3dVector Y, IOn3dVector Z)
    {
      ON_3dVector* cptr = ((On3dVector)X).m_cptr;
      ON_3dVector* cptr2 = ((On3dVector)Y).m_cptr;
      ON_3dVector* cptr3 = ((On3dVector)Z).m_cptr;
      return Module1.ON_IsOrthonormalFrame(cptr, cptr2, cptr3);
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_IsOrthonormalFrame(IOn2dVector X, IOn2dVector Y)
    {
      ON_2dVector* cptr = ((On2dVector)X).m_cptr;
      ON_2dVector* cptr2 = ((On2dVector)Y).m_cptr;
      return Module1.ON_IsOrthonormalFrame(cptr, cptr2);
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_IsRightHandFrame(IOn3dVector X, IOn3dVector Y, IOn3dVector Z)
    {
      ON_3dVector* cptr = ((On3dVector)X).m_cptr;
      ON_3dVector* cptr2 = ((On3dVector)Y).m_cptr;
      ON_3dVector* cptr3 = ((On3dVector)Z).m_cptr;
      return Module1.ON_IsRightHandFrame(cptr, cptr2, cptr3);
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_IsRightHandFrame(IOn2dVector X, IOn2dVector Y)
    {
      ON_2dVector* cptr = ((On2dVector)X).m_cptr;
      ON_2dVector* cptr2 = ((On2dVector)Y).m_cptr;
      return Module1.ON_IsRightHandFrame(cptr, cptr2);
    }

    /// <summary>
    /// The ten positional arguments pass straight through. Only arg2 and arg10 are turned into
    /// native pointers, and arg10's m_ptr is the viewport argument.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe static bool ON_ViewportFromRhinoView(OnEnumerations.view_projection arg1, IOn3dPoint arg2, double arg3, double arg4, double arg5, double arg6, double arg7, int arg8, int arg9, ref OnViewport arg10)
    {
      ON_3dPoint* cptr = ((On3dPoint)arg2).constPointer;
      ON_Viewport* m_ptr = (ON_Viewport*)arg10.m_ptr;
      return Module1.ON_ViewportFromRhinoView((ON.view_projection)arg1, cptr, arg3, arg4, arg5, arg6, arg7, arg8, arg9, m_ptr);
    }

    /// <summary>
    /// Merges two breps read through constNativePtr, with tolerance passed through. A null native
    /// result gives null. Otherwise a new OnBrep wraps it, and neither input brep object is
    /// replaced.
    /// </summary>
    public unsafe static OnBrep ON_MergeBreps(IOnBrep brep0, IOnBrep brep1, double tolerance)
    {
      ON_Brep* cptr = ((OnBrep)brep0).constNativePtr;
      ON_Brep* cptr2 = ((OnBrep)brep1).constNativePtr;
      ON_Brep* ptr = (ON_Brep*)Module1.ON_MergeBreps(cptr, cptr2, tolerance);
      if (ptr == null)
      {
        return null;
      }
      return new OnBrep(ptr, true, null);
    }
  }
}
