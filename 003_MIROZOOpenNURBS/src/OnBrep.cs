/*
 * Exposes a native brep (vertices, edges, trims, loops, faces, curves and surfaces) to managed
 * code by holding raw pointers into native memory and passing almost every operation to a Module1
 * export. Each wrapper carries two pointers: constNativePtr, used for queries, and m_ptr, which is
 * zero in read-only wrappers. Most mutating members test m_ptr first and throw ConstException when
 * it is zero. Components and arrays returned from the brep are new wrappers around native pointers
 * that take this brep as owner, while newly produced breps, curves and meshes are wrapped with
 * handleDelete true. Overloads mostly differ only in which trailing arguments are filled with
 * fixed defaults before the same native call.
 */
using System;

namespace MIROZO.OpenNURBS
{
  using ON = OnEnumerations;
  /// <summary>
  /// Managed handle for one native brep. The base classes OnGeometry and OnObject keep the same
  /// native address, cast to their own pointer types, so the pointer fields at all three levels
  /// must be changed together; SetPointers does that.
  /// </summary>
  public class OnBrep : OnGeometry, IOnBrep
  {
    /// <summary>
    /// Writable native pointer. It is zero when the wrapper was built read-only, and that zero is
    /// what the mutators test before any native call is made.
    /// </summary>
    internal unsafe ON_Brep* m_ptr;

    /// <summary>
    /// Pointer used for read-only queries. Every constructor path sets it, including the read-only
    /// one, so queries keep working when m_ptr is zero.
    /// </summary>
    internal unsafe ON_Brep* constNativePtr;

    /// <summary>
    /// Read-only constructor: stores the pointer only in constNativePtr and leaves m_ptr zero, so
    /// later mutators that test m_ptr throw ConstException. Unlike the three-argument constructor,
    /// it forwards no handleDelete value to the base, only the owner.
    /// </summary>
    internal unsafe OnBrep(ON_Brep* ptr, object owner) : base((ON_Geometry*)ptr, owner)
    {
      // flag turns true only after every assignment in the try block has finished. If anything in
      // that block throws, the finally block sees false and disposes the base part before the
      // exception leaves the constructor.
      bool flag = false;
      try
      {
        ON_Brep* ptr2 = ptr;
        this.constNativePtr = ptr2;
        this.m_ptr = (ON_Brep*)0;
        flag = true;
      }
      finally
      {
        // On the normal path flag is true here, so the finally block does nothing and the wrapper
        // stays live.
        if (!flag)
        {
          base.Dispose(true);
        }
      }
    }

    /// <summary>
    /// Writable constructor: both pointers refer to the same native brep, and handleDelete and
    /// owner go to the base unchanged. In this class, breps that come from native creation, copy or
    /// duplicate calls pass true, while views into other objects, as in Cast, pass false.
    /// </summary>
    internal unsafe OnBrep(ON_Brep* ptr, bool handleDelete, object owner) : base((ON_Geometry*)ptr, handleDelete, owner)
    {
      bool flag = false;
      try
      {
        // m_ptr is set before constNativePtr, but both receive the same address, so the wrapper is
        // fully writable once the try block completes.
        this.m_ptr = ptr;
        ON_Brep* ptr2 = ptr;
        this.constNativePtr = ptr2;
        flag = true;
      }
      finally
      {
        if (!flag)
        {
          base.Dispose(true);
        }
      }
    }

    /// <summary>
    /// Allocates raw native storage of sizeof(ON_Brep) bytes with Module1.@new, lets ON_Brep_New
    /// construct a brep inside it, and wraps the result as writable with handleDelete true and no
    /// owner.
    /// </summary>
    public unsafe OnBrep() : this(Module1.ON_Brep_New((ON_Brep*)Module1.@new((uint)sizeof(ON_Brep))), true, null)
    {
    }

    /// <summary>
    /// Repoints this wrapper and both base levels at another native brep in one step. cptr feeds
    /// every const field and ptr every writable one, so passing zero for ptr makes the wrapper
    /// read-only at all levels at once.
    /// </summary>
    internal unsafe void SetPointers(ON_Brep* cptr, ON_Brep* ptr)
    {
      this.constNativePtr = cptr;
      this.m_ptr = ptr;
      // Without the base assignments, inherited members would keep using the previous native
      // object while this class used the new one.
      base.m_cptr = (ON_Geometry*)cptr;
      base.m_ptr = (ON_Geometry*)ptr;
      ((OnObject)this).m_cptr = (ON_Object*)cptr;
      ((OnObject)this).m_ptr = (ON_Object*)ptr;
    }

    /// <summary>
    /// One-time attach. It succeeds only when the wrapper holds no pointer yet and ptr is nonzero;
    /// in any other case nothing changes and false is returned. For example, a second call on an
    /// attached wrapper returns false and keeps the first pointer.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      // The two zero checks and the nonzero ptr check must all pass. A wrapper built by any
      // constructor in this class already has constNativePtr set and therefore always fails here.
      if (IntPtr.Zero == (IntPtr)this.constNativePtr && IntPtr.Zero == (IntPtr)this.m_ptr && !(ptr == IntPtr.Zero))
      {
        this.constNativePtr = (ON_Brep*)ptr.ToPointer();
        if (!bConstOnly)
        {
          // With bConstOnly true this line is skipped, so m_ptr stays zero and the wrapper becomes
          // read-only, just as the two-argument constructor makes it.
          this.m_ptr = (ON_Brep*)ptr.ToPointer();
        }
        // The base pointers are set only on the success path, after this class's fields, with the
        // same bConstOnly value, so the levels agree on whether the wrapper is writable.
        base.SetNativePointers(ptr, bConstOnly);
        return true;
      }
      return false;
    }

    /// <summary>
    /// Zero yields null rather than an empty wrapper. When isConst is true, doDelete
    /// is ignored, so the caller keeps ownership of the native brep.
    /// </summary>
    public static unsafe OnBrep WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
      {
        return null;
      }
      if (isConst)
      {
        return new OnBrep((ON_Brep*)ptr.ToPointer(), owner);
      }
      // Writable path: doDelete becomes the handleDelete value. For example, WrapNativePointer(p,
      // false, true, owner) gives a writable wrapper with handleDelete true and the given owner.
      return new OnBrep((ON_Brep*)ptr.ToPointer(), doDelete, owner);
    }

    /// <summary>
    /// Same logic as the four-argument overload with owner fixed to null, so the returned wrapper
    /// holds no managed reference to a parent object.
    /// </summary>
    public static unsafe OnBrep WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == IntPtr.Zero)
      {
        return null;
      }
      if (isConst)
      {
        return new OnBrep((ON_Brep*)ptr.ToPointer(), null);
      }
      return new OnBrep((ON_Brep*)ptr.ToPointer(), doDelete, null);
    }

    /// <summary>
    /// Zeroes only this level's pointers. The base levels keep theirs until base.Dispose runs,
    /// which Dispose calls right after this method.
    /// </summary>
    private unsafe void ClearPointers()
    {
      this.m_ptr = (ON_Brep*)0;
      this.constNativePtr = (ON_Brep*)0;
    }

    /// <summary>
    /// Interface view of the 2D curve array. It is always built from constNativePtr with the
    /// two-argument array constructor, the same form the class getter uses for read-only breps,
    /// even when this brep is writable.
    /// </summary>
    unsafe IOnCurveArray IOnBrep.Curves2d
    {
      get
      {
        // The array is located 24 bytes into the native brep. Each array property in this class
        // reads a fixed byte offset like this one, so the offsets must match the native layout of
        // ON_Brep.
        return new OnCurveArray((ON_CurveArray*)((byte*)this.constNativePtr + 24), this);
      }
    }

    /// <summary>
    /// Public form of the 2D curve array, chosen by mutability: a writable brep yields a wrapper
    /// built from m_ptr, a read-only brep the const form built from constNativePtr.
    /// </summary>
    public unsafe OnCurveArray Curves2d
    {
      get
      {
        // The writable wrapper is built with a false flag and this brep as owner, because the
        // array lies inside this brep rather than in separate storage.
        ON_Brep* ptr = this.m_ptr;
        if (IntPtr.Zero != (IntPtr)ptr)
        {
          return new OnCurveArray((ON_CurveArray*)((byte*)ptr + 24), false, this);
        }
        return new OnCurveArray((ON_CurveArray*)((byte*)this.constNativePtr + 24), this);
      }
      // Assignment passes the address of this brep's own array and the source array's const
      // pointer to Module1. The brep's array stays at the same address, so array wrappers taken
      // earlier from the getter still point into this brep.
      set
      {
        ON_Brep* ptr = this.m_ptr;
        if (IntPtr.Zero == (IntPtr)ptr)
        {
          // Read-only brep: throws before any native memory is touched. The second argument names
          // the member that was refused.
          throw new ConstException("OnBrep", "property_m_C2");
        }
        ON_CurveArray* ptr2 = (ON_CurveArray*)((byte*)ptr + 24);
        // value is dereferenced without a null check, so assigning null raises
        // NullReferenceException here.
        ON_CurveArray* cptr = value.m_cptr;
        Module1.CurveArrayLayout_set_Curves2d((CurveArrayLayout*)ptr2, (CurveArrayLayout*)cptr);
      }
    }

    unsafe IOnCurveArray IOnBrep.Curves3d
    {
      get
      {
        return new OnCurveArray((ON_CurveArray*)((byte*)this.constNativePtr + 40), this);
      }
    }

    /// <summary>
    /// Same getter pattern as Curves2d, applied to the 3D curve array 40 bytes into the native
    /// brep.
    /// </summary>
    public unsafe OnCurveArray Curves3d
    {
      get
      {
        ON_Brep* ptr = this.m_ptr;
        if (IntPtr.Zero != (IntPtr)ptr)
        {
          return new OnCurveArray((ON_CurveArray*)((byte*)ptr + 40), false, this);
        }
        return new OnCurveArray((ON_CurveArray*)((byte*)this.constNativePtr + 40), this);
      }
      set
      {
        ON_Brep* ptr = this.m_ptr;
        if (IntPtr.Zero == (IntPtr)ptr)
        {
          throw new ConstException("OnBrep", "property_m_C3");
        }
        ON_CurveArray* ptr2 = (ON_CurveArray*)((byte*)ptr + 40);
        ON_CurveArray* cptr = value.m_cptr;
        Module1.CurveArrayLayout_set_Curves2d((CurveArrayLayout*)ptr2, (CurveArrayLayout*)cptr);
      }
    }

    unsafe IOnSurfaceArray IOnBrep.Surfaces
    {
      get
      {
        return new OnSurfaceArray((ON_SurfaceArray*)((byte*)this.constNativePtr + 56), this);
      }
    }

    /// <summary>
    /// Follows the Curves2d pattern for the surface array 56 bytes into the native brep.
    /// </summary>
    public unsafe OnSurfaceArray Surfaces
    {
      get
      {
        ON_Brep* ptr = this.m_ptr;
        if (IntPtr.Zero != (IntPtr)ptr)
        {
          return new OnSurfaceArray((ON_SurfaceArray*)((byte*)ptr + 56), false, this);
        }
        return new OnSurfaceArray((ON_SurfaceArray*)((byte*)this.constNativePtr + 56), this);
      }
      set
      {
        ON_Brep* ptr = this.m_ptr;
        if (IntPtr.Zero == (IntPtr)ptr)
        {
          throw new ConstException("OnBrep", "property_m_S");
        }
        ON_SurfaceArray* ptr2 = (ON_SurfaceArray*)((byte*)ptr + 56);
        ON_SurfaceArray* cptr = value.m_cptr;
        // Like the Curves2d setter, this passes the source to Module1 even when value wraps this
        // brep's own surface array.
        Module1.NativeSurfaceArray_set_Surfaces((NativeSurfaceArray*)ptr2, (NativeSurfaceArray*)cptr);
      }
    }

    unsafe IOnBrepVertexArray IOnBrep.Vertices
    {
      get
      {
        return new OnBrepVertexArray((ON_BrepVertexArray*)((byte*)this.constNativePtr + 72), this);
      }
    }

    /// <summary>
    /// Vertex array 72 bytes into the native brep; the getter picks the writable or const wrapper
    /// exactly as Curves2d does.
    /// </summary>
    public unsafe OnBrepVertexArray Vertices
    {
      get
      {
        // A nonzero m_ptr selects the writable wrapper; the const fallback below uses
        // constNativePtr, so a read-only brep still returns a usable array.
        ON_Brep* ptr = this.m_ptr;
        if (IntPtr.Zero != (IntPtr)ptr)
        {
          return new OnBrepVertexArray((ON_BrepVertexArray*)((byte*)ptr + 72), false, this);
        }
        return new OnBrepVertexArray((ON_BrepVertexArray*)((byte*)this.constNativePtr + 72), this);
      }
      set
      {
        ON_Brep* ptr = this.m_ptr;
        if (IntPtr.Zero == (IntPtr)ptr)
        {
          throw new ConstException("OnBrep", "property_m_V");
        }
        // value's const pointer is read first so it can be compared with this brep's own array
        // address before any copy happens.
        ON_BrepVertexArray* ptr2 = value.m_cptr;
        ON_BrepVertexArray* ptr3 = (ON_BrepVertexArray*)((byte*)ptr + 72);
        // Self-assignment guard: when value wraps this brep's own vertex array, for example
        // brep.Vertices = brep.Vertices on a writable brep, both addresses equal ptr + 72 and the
        // native call is skipped.
        if ((IntPtr)ptr3 != (IntPtr)ptr2)
        {
          Module1.VertexArrayNative_set_Vertices((VertexArrayNative*)ptr3, (VertexArrayNative*)ptr2);
        }
      }
    }

    unsafe IOnBrepEdgeArray IOnBrep.Edges
    {
      get
      {
        return new OnBrepEdgeArray((ON_BrepEdgeArray*)((byte*)this.constNativePtr + 88), this);
      }
    }

    public unsafe OnBrepEdgeArray Edges
    {
      get
      {
        ON_Brep* ptr = this.m_ptr;
        if (IntPtr.Zero != (IntPtr)ptr)
        {
          return new OnBrepEdgeArray((ON_BrepEdgeArray*)((byte*)ptr + 88), false, this);
        }
        return new OnBrepEdgeArray((ON_BrepEdgeArray*)((byte*)this.constNativePtr + 88), this);
      }
      set
      {
        ON_Brep* ptr = this.m_ptr;
        if (IntPtr.Zero == (IntPtr)ptr)
        {
          throw new ConstException("OnBrep", "property_m_E");
        }
        // Same self-assignment guard as Vertices, comparing value against the edge array at ptr +
        // 88.
        ON_BrepEdgeArray* ptr2 = value.m_cptr;
        ON_BrepEdgeArray* ptr3 = (ON_BrepEdgeArray*)((byte*)ptr + 88);
        if ((IntPtr)ptr3 != (IntPtr)ptr2)
        {
          Module1.NativeEdgeArray2_set_Edges((NativeEdgeArray2*)ptr3, (NativeEdgeArray2*)ptr2);
        }
      }
    }

    unsafe IOnBrepTrimArray IOnBrep.Trims
    {
      get
      {
        return new OnBrepTrimArray((ON_BrepTrimArray*)((byte*)this.constNativePtr + 104), this);
      }
    }

    public unsafe OnBrepTrimArray Trims
    {
      get
      {
        ON_Brep* ptr = this.m_ptr;
        if (IntPtr.Zero != (IntPtr)ptr)
        {
          return new OnBrepTrimArray((ON_BrepTrimArray*)((byte*)ptr + 104), false, this);
        }
        return new OnBrepTrimArray((ON_BrepTrimArray*)((byte*)this.constNativePtr + 104), this);
      }
      set
      {
        ON_Brep* ptr = this.m_ptr;
        if (IntPtr.Zero == (IntPtr)ptr)
        {
          throw new ConstException("OnBrep", "property_m_T");
        }
        // Same self-assignment guard, here against the trim array at ptr + 104.
        ON_BrepTrimArray* ptr2 = value.m_cptr;
        ON_BrepTrimArray* ptr3 = (ON_BrepTrimArray*)((byte*)ptr + 104);
        if ((IntPtr)ptr3 != (IntPtr)ptr2)
        {
          Module1.NativeTrimArray_set_Trims((NativeTrimArray*)ptr3, (NativeTrimArray*)ptr2);
        }
      }
    }

    unsafe IOnBrepLoopArray IOnBrep.Loops
    {
      get
      {
        return new OnBrepLoopArray((ON_BrepLoopArray*)((byte*)this.constNativePtr + 120), this);
      }
    }

    public unsafe OnBrepLoopArray Loops
    {
      get
      {
        ON_Brep* ptr = this.m_ptr;
        if (IntPtr.Zero != (IntPtr)ptr)
        {
          return new OnBrepLoopArray((ON_BrepLoopArray*)((byte*)ptr + 120), false, this);
        }
        return new OnBrepLoopArray((ON_BrepLoopArray*)((byte*)this.constNativePtr + 120), this);
      }
      set
      {
        ON_Brep* ptr = this.m_ptr;
        if (IntPtr.Zero == (IntPtr)ptr)
        {
          throw new ConstException("OnBrep", "property_m_L");
        }
        // Same self-assignment guard, here against the loop array at ptr + 120.
        ON_BrepLoopArray* ptr2 = value.m_cptr;
        ON_BrepLoopArray* ptr3 = (ON_BrepLoopArray*)((byte*)ptr + 120);
        if ((IntPtr)ptr3 != (IntPtr)ptr2)
        {
          Module1.NativeLoopArray_set_Loops((NativeLoopArray*)ptr3, (NativeLoopArray*)ptr2);
        }
      }
    }

    unsafe IOnBrepFaceArray IOnBrep.Faces
    {
      get
      {
        return new OnBrepFaceArray((ON_BrepFaceArray*)((byte*)this.constNativePtr + 136), this);
      }
    }

    public unsafe OnBrepFaceArray Faces
    {
      get
      {
        ON_Brep* ptr = this.m_ptr;
        if (IntPtr.Zero != (IntPtr)ptr)
        {
          return new OnBrepFaceArray((ON_BrepFaceArray*)((byte*)ptr + 136), false, this);
        }
        return new OnBrepFaceArray((ON_BrepFaceArray*)((byte*)this.constNativePtr + 136), this);
      }
      set
      {
        ON_Brep* ptr = this.m_ptr;
        if (IntPtr.Zero == (IntPtr)ptr)
        {
          throw new ConstException("OnBrep", "property_m_F");
        }
        // Same self-assignment guard, here against the face array at ptr + 136.
        ON_BrepFaceArray* ptr2 = value.m_cptr;
        ON_BrepFaceArray* ptr3 = (ON_BrepFaceArray*)((byte*)ptr + 136);
        if ((IntPtr)ptr3 != (IntPtr)ptr2)
        {
          Module1.NativeFaceArray_set_Faces((NativeFaceArray*)ptr3, (NativeFaceArray*)ptr2);
        }
      }
    }

    /// <summary>
    /// Converting from the interface always builds a copy: the source's const pointer goes to
    /// ON_Brep_New_Copy, and the result is a new writable wrapper with handleDelete true and no
    /// owner. A null input returns null.
    /// </summary>
    public unsafe static OnBrep op_Implicit(IOnBrep brep)
    {
      if (brep != null)
      {
        // The cast through object throws InvalidCastException when brep is some other
        // implementation of IOnBrep, because only OnBrep carries constNativePtr.
        return new OnBrep(Module1.ON_Brep_New_Copy(((OnBrep)(object)brep).constNativePtr), true, null);
      }
      return null;
    }

    /// <summary>
    /// Compares the two native breps with OnUtil.On_ZERO_TOLERANCE; the overload below takes the
    /// tolerance from the caller. other must be a non-null OnBrep, because its constNativePtr is
    /// read directly.
    /// </summary>
    public unsafe bool IsDuplicate(IOnBrep other)
    {
      ON_Brep* cptr = ((OnBrep)(object)other).constNativePtr;
      return Module1.ON_Brep_IsDuplicate(this.constNativePtr, cptr, OnUtil.On_ZERO_TOLERANCE);
    }

    public unsafe bool IsDuplicate(IOnBrep other, double tolerance)
    {
      ON_Brep* cptr = ((OnBrep)(object)other).constNativePtr;
      return Module1.ON_Brep_IsDuplicate(this.constNativePtr, cptr, tolerance);
    }

    /// <summary>
    /// Pattern used by the mutators: copy m_ptr to a local, throw ConstException if it is zero,
    /// then call native code with that local, so a read-only wrapper never reaches the native
    /// mutator.
    /// </summary>
    public unsafe void Destroy()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "Destroy");
      }
      Module1.ON_Brep_Destroy(ptr);
    }

    /// <summary>
    /// Same writable-pointer guard as Destroy, but calls the separate ON_Brep_EmergencyDestroy
    /// export.
    /// </summary>
    public unsafe void EmergencyDestroy()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "EmergencyDestroy");
      }
      Module1.ON_Brep_EmergencyDestroy(ptr);
    }

    /// <summary>
    /// Single-argument form; bDeleteMesh defaults to true.
    /// </summary>
    public unsafe void DestroyMesh(OnEnumerations.mesh_type mesh_type)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "DestroyMesh");
      }
      // The managed enum is converted to the native mesh_type by a plain cast, so both enums must
      // keep identical numeric values for each mesh type.
      Module1.ON_Brep_DestroyMesh(ptr, (ON.mesh_type)mesh_type, true);
    }

    public unsafe void DestroyMesh(OnEnumerations.mesh_type mesh_type, bool bDeleteMesh)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "DestroyMesh");
      }
      Module1.ON_Brep_DestroyMesh(ptr, (ON.mesh_type)mesh_type, bDeleteMesh);
    }

    /// <summary>
    /// Shortest overload: all four computation flags true and both tolerances 1E-06. Each longer
    /// overload replaces the next default from the left, so AreaMassProperties(ref mp, true, false)
    /// sends (true, false, true, true, 1E-06, 1E-06).
    /// </summary>
    public unsafe bool AreaMassProperties(ref OnMassProperties mp)
    {
      // mp is passed by ref, but only its native pointer is handed over; the managed reference is
      // never reassigned, so mp must already wrap a mass-properties object.
      ON_MassProperties* ptr = mp.m_ptr;
      return Module1.ON_Brep_AreaMassProperties(this.constNativePtr, ptr, true, true, true, true, 1E-06, 1E-06);
    }

    public unsafe bool AreaMassProperties(ref OnMassProperties mp, bool bArea)
    {
      ON_MassProperties* ptr = mp.m_ptr;
      return Module1.ON_Brep_AreaMassProperties(this.constNativePtr, ptr, bArea, true, true, true, 1E-06, 1E-06);
    }

    public unsafe bool AreaMassProperties(ref OnMassProperties mp, bool bArea, bool bFirstMoments)
    {
      ON_MassProperties* ptr = mp.m_ptr;
      return Module1.ON_Brep_AreaMassProperties(this.constNativePtr, ptr, bArea, bFirstMoments, true, true, 1E-06, 1E-06);
    }

    public unsafe bool AreaMassProperties(ref OnMassProperties mp, bool bArea, bool bFirstMoments, bool bSecondMoments)
    {
      ON_MassProperties* ptr = mp.m_ptr;
      return Module1.ON_Brep_AreaMassProperties(this.constNativePtr, ptr, bArea, bFirstMoments, bSecondMoments, true, 1E-06, 1E-06);
    }

    public unsafe bool AreaMassProperties(ref OnMassProperties mp, bool bArea, bool bFirstMoments, bool bSecondMoments, bool bProductMoments)
    {
      ON_MassProperties* ptr = mp.m_ptr;
      return Module1.ON_Brep_AreaMassProperties(this.constNativePtr, ptr, bArea, bFirstMoments, bSecondMoments, bProductMoments, 1E-06, 1E-06);
    }

    public unsafe bool AreaMassProperties(ref OnMassProperties mp, bool bArea, bool bFirstMoments, bool bSecondMoments, bool bProductMoments, double rel_tol)
    {
      ON_MassProperties* ptr = mp.m_ptr;
      return Module1.ON_Brep_AreaMassProperties(this.constNativePtr, ptr, bArea, bFirstMoments, bSecondMoments, bProductMoments, rel_tol, 1E-06);
    }

    public unsafe bool AreaMassProperties(ref OnMassProperties mp, bool bArea, bool bFirstMoments, bool bSecondMoments, bool bProductMoments, double rel_tol, double abs_tol)
    {
      ON_MassProperties* ptr = mp.m_ptr;
      return Module1.ON_Brep_AreaMassProperties(this.constNativePtr, ptr, bArea, bFirstMoments, bSecondMoments, bProductMoments, rel_tol, abs_tol);
    }

    /// <summary>
    /// Volume overloads default the same way from the left, plus a base point that stays
    /// Module1.ON_UNSET_POINT until an overload takes base_point.
    /// </summary>
    public unsafe bool VolumeMassProperties(ref OnMassProperties mp)
    {
      ON_MassProperties* ptr = mp.m_ptr;
      // The query runs on constNativePtr, so volume and area properties work on read-only wrappers
      // too.
      return Module1.ON_Brep_VolumeMassProperties(this.constNativePtr, ptr, true, true, true, true, Module1.ON_UNSET_POINT, 1E-06, 1E-06);
    }

    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, bool bVolume)
    {
      ON_MassProperties* ptr = mp.m_ptr;
      return Module1.ON_Brep_VolumeMassProperties(this.constNativePtr, ptr, bVolume, true, true, true, Module1.ON_UNSET_POINT, 1E-06, 1E-06);
    }

    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, bool bVolume, bool bFirstMoments)
    {
      ON_MassProperties* ptr = mp.m_ptr;
      return Module1.ON_Brep_VolumeMassProperties(this.constNativePtr, ptr, bVolume, bFirstMoments, true, true, Module1.ON_UNSET_POINT, 1E-06, 1E-06);
    }

    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, bool bVolume, bool bFirstMoments, bool bSecondMoments)
    {
      ON_MassProperties* ptr = mp.m_ptr;
      return Module1.ON_Brep_VolumeMassProperties(this.constNativePtr, ptr, bVolume, bFirstMoments, bSecondMoments, true, Module1.ON_UNSET_POINT, 1E-06, 1E-06);
    }

    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, bool bVolume, bool bFirstMoments, bool bSecondMoments, bool bProductMoments)
    {
      ON_MassProperties* ptr = mp.m_ptr;
      return Module1.ON_Brep_VolumeMassProperties(this.constNativePtr, ptr, bVolume, bFirstMoments, bSecondMoments, bProductMoments, Module1.ON_UNSET_POINT, 1E-06, 1E-06);
    }

    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, bool bVolume, bool bFirstMoments, bool bSecondMoments, bool bProductMoments, IOn3dPoint base_point)
    {
      // base_point must be an On3dPoint. Its const pointer is dereferenced, so the point value
      // itself, not its address, goes to the native call.
      ON_3dPoint* ptr = ((On3dPoint)(object)base_point).constPointer;
      return Module1.ON_Brep_VolumeMassProperties(this.constNativePtr, mp.m_ptr, bVolume, bFirstMoments, bSecondMoments, bProductMoments, *ptr, 1E-06, 1E-06);
    }

    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, bool bVolume, bool bFirstMoments, bool bSecondMoments, bool bProductMoments, IOn3dPoint base_point, double rel_tol)
    {
      ON_3dPoint* ptr = ((On3dPoint)(object)base_point).constPointer;
      return Module1.ON_Brep_VolumeMassProperties(this.constNativePtr, mp.m_ptr, bVolume, bFirstMoments, bSecondMoments, bProductMoments, *ptr, rel_tol, 1E-06);
    }

    public unsafe bool VolumeMassProperties(ref OnMassProperties mp, bool bVolume, bool bFirstMoments, bool bSecondMoments, bool bProductMoments, IOn3dPoint base_point, double rel_tol, double abs_tol)
    {
      ON_3dPoint* ptr = ((On3dPoint)(object)base_point).constPointer;
      return Module1.ON_Brep_VolumeMassProperties(this.constNativePtr, mp.m_ptr, bVolume, bFirstMoments, bSecondMoments, bProductMoments, *ptr, rel_tol, abs_tol);
    }

    /// <summary>
    /// Passes a null text-log pointer, so the native check runs with no text output.
    /// </summary>
    public unsafe bool IsValidTopology()
    {
      return Module1.ON_Brep_IsValidTopology(this.constNativePtr, (ON_TextLog *)0);
    }

    public unsafe bool IsValidTopology(OnTextLog text_log)
    {
      // A null text_log becomes a null native pointer instead of throwing, so passing null behaves
      // like the overload without a log.
      ON_TextLog* ptr = (ON_TextLog*)0;
      if (text_log != null)
      {
        ptr = text_log.m_ptr;
      }
      return Module1.ON_Brep_IsValidTopology(this.constNativePtr, ptr);
    }

    public unsafe bool IsValidGeometry()
    {
      return Module1.ON_Brep_IsValidGeometry(this.constNativePtr, (ON_TextLog *)0);
    }

    public unsafe bool IsValidGeometry(OnTextLog text_log)
    {
      ON_TextLog* ptr = (ON_TextLog*)0;
      if (text_log != null)
      {
        ptr = text_log.m_ptr;
      }
      return Module1.ON_Brep_IsValidGeometry(this.constNativePtr, ptr);
    }

    public unsafe bool IsValidTolerancesAndFlags()
    {
      return Module1.ON_Brep_IsValidTolerancesAndFlags(this.constNativePtr, (ON_TextLog *)0);
    }

    public unsafe bool IsValidTolerancesAndFlags(OnTextLog text_log)
    {
      ON_TextLog* ptr = (ON_TextLog*)0;
      if (text_log != null)
      {
        ptr = text_log.m_ptr;
      }
      return Module1.ON_Brep_IsValidTolerancesAndFlags(this.constNativePtr, ptr);
    }

    /// <summary>
    /// The edge and trim overloads pass that component's const pointer together with the brep; the
    /// argumentless overload passes only the brep.
    /// </summary>
    public unsafe bool IsValidForV2(IOnBrepEdge edge)
    {
      ON_BrepEdge* cptr = ((OnBrepEdge)(object)edge).m_cptr;
      return Module1.ON_Brep_IsValidForV2(this.constNativePtr, cptr);
    }

    public unsafe bool IsValidForV2(IOnBrepTrim trim)
    {
      ON_BrepTrim* cptr = ((OnBrepTrim)(object)trim).m_cptr;
      return Module1.ON_Brep_IsValidForV2(this.constNativePtr, cptr);
    }

    public unsafe bool IsValidForV2()
    {
      return Module1.ON_Brep_IsValidForV2(this.constNativePtr);
    }

    /// <summary>
    /// Mutating counterpart of IsValidForV2() and therefore needs a writable wrapper.
    /// </summary>
    public unsafe bool MakeValidForV2()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "MakeValidForV2");
      }
      return Module1.ON_Brep_MakeValidForV2(ptr);
    }

    /// <summary>
    /// face is taken by ref but only its writable pointer is used; nurbs_surface must be an
    /// OnNurbsSurface and supplies a const pointer.
    /// </summary>
    public unsafe void RebuildTrimsForV2(ref OnBrepFace face, IOnNurbsSurface nurbs_surface)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "RebuildTrimsForV2");
      }
      ON_NurbsSurface* cptr = ((OnNurbsSurface)(object)nurbs_surface).m_cptr;
      Module1.ON_Brep_RebuildTrimsForV2(ptr, face.m_ptr, cptr);
    }

    /// <summary>
    /// Defaults: OnUtil.On_DEFAULT_ANGLE_TOLERANCE for the kink angle and true for
    /// bCompactIfNeeded; each longer overload replaces one default from the left.
    /// </summary>
    public unsafe bool SplitKinkyFaces()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SplitKinkyFaces");
      }
      return Module1.ON_Brep_SplitKinkyFaces(ptr, OnUtil.On_DEFAULT_ANGLE_TOLERANCE, true);
    }

    public unsafe bool SplitKinkyFaces(double kink_tol_radians)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SplitKinkyFaces");
      }
      return Module1.ON_Brep_SplitKinkyFaces(ptr, kink_tol_radians, true);
    }

    public unsafe bool SplitKinkyFaces(double kink_tol_radians, bool bCompactIfNeeded)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SplitKinkyFaces");
      }
      return Module1.ON_Brep_SplitKinkyFaces(ptr, kink_tol_radians, bCompactIfNeeded);
    }

    /// <summary>
    /// The native call returns the index of the added curve, or -1 on failure, and that value is
    /// returned unchanged.
    /// </summary>
    public unsafe int AddTrimCurve(OnCurve curve)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "AddTrimCurve");
      }
      ON_Curve* cptr = curve.m_ptr;
      // curve must be non-null and provide a writable pointer; its m_ptr is read without a check.
      int num = Module1.ON_Brep_AddTrimCurve(ptr, cptr);
      // m_bDoDelete is cleared only when the index is not -1. If the native call returns 3, the
      // flag becomes false and 3 is returned; on -1 the wrapper's flag stays as it was.
      if (-1 != num)
      {
        curve.m_bDoDelete = false;
      }
      return num;
    }

    /// <summary>
    /// Same index handling as AddTrimCurve, applied to a 3D edge curve: m_bDoDelete is cleared only
    /// for a result other than -1.
    /// </summary>
    public unsafe int AddEdgeCurve(OnCurve curve)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "AddEdgeCurve");
      }
      ON_Curve* cptr = curve.m_ptr;
      int num = Module1.ON_Brep_AddEdgeCurve(ptr, cptr);
      if (-1 != num)
      {
        curve.m_bDoDelete = false;
      }
      return num;
    }

    /// <summary>
    /// Same index handling for a surface: a result of -1 leaves surface.m_bDoDelete untouched, any
    /// other index clears it.
    /// </summary>
    public unsafe int AddSurface(OnSurface surface)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "AddSurface");
      }
      ON_Surface* cptr = surface.m_ptr;
      int num = Module1.ON_Brep_AddSurface(ptr, cptr);
      if (-1 != num)
      {
        surface.m_bDoDelete = false;
      }
      return num;
    }

    /// <summary>
    /// Passes a null sub-domain pointer. edge is taken by ref, but only its writable pointer is
    /// read and the reference is never reassigned.
    /// </summary>
    public unsafe bool SetEdgeCurve(ref OnBrepEdge edge, int c3_index)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetEdgeCurve");
      }
      ON_BrepEdge* ptr2 = edge.m_ptr;
      return Module1.ON_Brep_SetEdgeCurve(ptr, ptr2, c3_index, (ON_Interval *)0);
    }

    public unsafe bool SetEdgeCurve(ref OnBrepEdge edge, int c3_index, IOnInterval sub_domain)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetEdgeCurve");
      }
      ON_BrepEdge* ptr2 = edge.m_ptr;
      // Casting a null sub_domain through object yields null without an exception, so a null
      // interval becomes a null native pointer; a non-null one must be an OnInterval.
      OnInterval onInterval = (OnInterval)(object)sub_domain;
      ON_Interval* ptr3 = (ON_Interval*)0;
      if ((object)onInterval != null)
      {
        ptr3 = onInterval.m_cptr;
      }
      return Module1.ON_Brep_SetEdgeCurve(ptr, ptr2, c3_index, ptr3);
    }

    public unsafe bool SetTrimCurve(ref OnBrepTrim trim, int c2_index)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTrimCurve");
      }
      ON_BrepTrim* ptr2 = trim.m_ptr;
      return Module1.ON_Brep_SetTrimCurve(ptr, ptr2, c2_index, (ON_Interval *)0);
    }

    public unsafe bool SetTrimCurve(ref OnBrepTrim trim, int c2_index, IOnInterval sub_domain)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTrimCurve");
      }
      ON_BrepTrim* ptr2 = trim.m_ptr;
      OnInterval onInterval = (OnInterval)(object)sub_domain;
      ON_Interval* ptr3 = (ON_Interval*)0;
      if ((object)onInterval != null)
      {
        ptr3 = onInterval.m_cptr;
      }
      return Module1.ON_Brep_SetTrimCurve(ptr, ptr2, c2_index, ptr3);
    }

    /// <summary>
    /// Vertex tolerance defaults to OnUtil.On_UNSET_VALUE; the next overload takes it from the
    /// caller.
    /// </summary>
    public unsafe OnBrepVertex NewVertex(IOn3dPoint vertex_point)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewVertex");
      }
      ON_3dPoint* cptr = ((On3dPoint)(object)vertex_point).constPointer;
      // The point value is copied out of its const pointer. The native result is wrapped without a
      // null check, with a false flag and this brep as owner.
      return new OnBrepVertex(Module1.ON_Brep_NewVertex(ptr, *cptr, OnUtil.On_UNSET_VALUE), false, this);
    }

    public unsafe OnBrepVertex NewVertex(IOn3dPoint vertex_point, double vertex_tolerance)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewVertex");
      }
      ON_3dPoint* cptr = ((On3dPoint)(object)vertex_point).constPointer;
      return new OnBrepVertex(Module1.ON_Brep_NewVertex(ptr, *cptr, vertex_tolerance), false, this);
    }

    /// <summary>
    /// Argumentless form; only the brep pointer goes to the native export.
    /// </summary>
    public unsafe OnBrepVertex NewVertex()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewVertex");
      }
      return new OnBrepVertex(Module1.ON_Brep_NewVertex(ptr), false, this);
    }

    /// <summary>
    /// Defaults: 3D curve index -1, no sub-domain, tolerance On_UNSET_VALUE. Each longer overload
    /// supplies one more of these from the left.
    /// </summary>
    public unsafe OnBrepEdge NewEdge(ref OnBrepVertex start_vertex, ref OnBrepVertex end_vertex)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewEdge");
      }
      ON_BrepVertex* ptr2 = start_vertex.m_ptr;
      ON_BrepVertex* ptr3 = end_vertex.m_ptr;
      // The returned edge is wrapped without a null check, with a false flag and this brep as
      // owner, as the other New members do.
      return new OnBrepEdge(Module1.ON_Brep_NewEdge(ptr, ptr2, ptr3, -1, (ON_Interval *)0, OnUtil.On_UNSET_VALUE), false, this);
    }

    public unsafe OnBrepEdge NewEdge(ref OnBrepVertex start_vertex, ref OnBrepVertex end_vertex, int index)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewEdge");
      }
      ON_BrepVertex* ptr2 = start_vertex.m_ptr;
      ON_BrepVertex* ptr3 = end_vertex.m_ptr;
      return new OnBrepEdge(Module1.ON_Brep_NewEdge(ptr, ptr2, ptr3, index, (ON_Interval *)0, OnUtil.On_UNSET_VALUE), false, this);
    }

    public unsafe OnBrepEdge NewEdge(ref OnBrepVertex start_vertex, ref OnBrepVertex end_vertex, int index, IOnInterval sub_domain)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewEdge");
      }
      ON_BrepVertex* ptr2 = start_vertex.m_ptr;
      ON_BrepVertex* ptr3 = end_vertex.m_ptr;
      OnInterval onInterval = (OnInterval)(object)sub_domain;
      ON_Interval* ptr4 = (ON_Interval*)0;
      if ((object)onInterval != null)
      {
        ptr4 = onInterval.m_cptr;
      }
      return new OnBrepEdge(Module1.ON_Brep_NewEdge(ptr, ptr2, ptr3, index, ptr4, OnUtil.On_UNSET_VALUE), false, this);
    }

    public unsafe OnBrepEdge NewEdge(ref OnBrepVertex start_vertex, ref OnBrepVertex end_vertex, int index, IOnInterval sub_domain, double edge_tolerance)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewEdge");
      }
      ON_BrepVertex* ptr2 = start_vertex.m_ptr;
      ON_BrepVertex* ptr3 = end_vertex.m_ptr;
      OnInterval onInterval = (OnInterval)(object)sub_domain;
      ON_Interval* ptr4 = (ON_Interval*)0;
      if ((object)onInterval != null)
      {
        ptr4 = onInterval.m_cptr;
      }
      return new OnBrepEdge(Module1.ON_Brep_NewEdge(ptr, ptr2, ptr3, index, ptr4, edge_tolerance), false, this);
    }

    /// <summary>
    /// Edge created with only a 3D curve index, -1 here; no vertices are passed. NewEdge(int)
    /// passes the caller's index instead.
    /// </summary>
    public unsafe OnBrepEdge NewEdge()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewEdge");
      }
      return new OnBrepEdge(Module1.ON_Brep_NewEdge(ptr, -1), false, this);
    }

    public unsafe OnBrepEdge NewEdge(int index)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewEdge");
      }
      return new OnBrepEdge(Module1.ON_Brep_NewEdge(ptr, index), false, this);
    }

    /// <summary>
    /// surface must be an OnSurface and is passed through its const pointer.
    /// </summary>
    public unsafe OnBrepFace NewFace(IOnSurface surface)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewFace");
      }
      ON_Surface* cptr = ((OnSurface)(object)surface).m_cptr;
      ON_BrepFace* ptr2 = Module1.ON_Brep_NewFace(ptr, cptr);
      // A null native face returns null rather than a wrapper around a null pointer; NewRuledFace
      // and NewConeFace below check the same way.
      if (!(IntPtr.Zero != (IntPtr)ptr2))
      {
        return null;
      }
      return new OnBrepFace(ptr2, false, this);
    }

    /// <summary>
    /// Passes -1 as the surface index; NewFace(int si) passes the caller's index.
    /// </summary>
    public unsafe OnBrepFace NewFace()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewFace");
      }
      return new OnBrepFace(Module1.ON_Brep_NewFace(ptr, -1), false, this);
    }

    public unsafe OnBrepFace NewFace(int si)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewFace");
      }
      return new OnBrepFace(Module1.ON_Brep_NewFace(ptr, si), false, this);
    }

    /// <summary>
    /// Both edges are read through their const pointers, and the bRev flags go through as bool,
    /// whereas NewTrim converts its bool to 0 or 1.
    /// </summary>
    public unsafe OnBrepFace NewRuledFace(IOnBrepEdge edgeA, bool bRevEdgeA, IOnBrepEdge edgeB, bool bRevEdgeB)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewRuledFace");
      }
      ON_BrepEdge* cptr = ((OnBrepEdge)(object)edgeA).m_cptr;
      ON_BrepEdge* cptr2 = ((OnBrepEdge)(object)edgeB).m_cptr;
      ON_BrepFace* ptr2 = Module1.ON_Brep_NewRuledFace(ptr, cptr, bRevEdgeA, cptr2, bRevEdgeB);
      if (!(IntPtr.Zero != (IntPtr)ptr2))
      {
        return null;
      }
      return new OnBrepFace(ptr2, false, this);
    }

    public unsafe OnBrepFace NewConeFace(IOnBrepVertex vertex, IOnBrepEdge edge, bool bRevEdge)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewConeFace");
      }
      ON_BrepVertex* cptr = ((OnBrepVertex)(object)vertex).m_cptr;
      ON_BrepEdge* cptr2 = ((OnBrepEdge)(object)edge).m_cptr;
      ON_BrepFace* ptr2 = Module1.ON_Brep_NewConeFace(ptr, cptr, cptr2, bRevEdge);
      if (!(IntPtr.Zero != (IntPtr)ptr2))
      {
        return null;
      }
      return new OnBrepFace(ptr2, false, this);
    }

    /// <summary>
    /// The managed loop type is cast to the native ON_BrepLoop.TYPE, so both enums must share
    /// numeric values; face supplies its writable pointer.
    /// </summary>
    public unsafe OnBrepLoop NewLoop(IOnBrepLoop.TYPE loop_type, ref OnBrepFace face)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewLoop");
      }
      ON_BrepFace* ptr2 = face.m_ptr;
      return new OnBrepLoop(Module1.ON_Brep_NewLoop(ptr, (ON_BrepLoop.TYPE)loop_type, ptr2), false, this);
    }

    public unsafe OnBrepLoop NewLoop(IOnBrepLoop.TYPE lt)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewLoop");
      }
      return new OnBrepLoop(Module1.ON_Brep_NewLoop(ptr, (ON_BrepLoop.TYPE)lt), false, this);
    }

    /// <summary>
    /// Takes a face index instead of a face wrapper; the result is wrapped without a null check.
    /// </summary>
    public unsafe OnBrepLoop NewOuterLoop(int face_index)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewOuterLoop");
      }
      return new OnBrepLoop(Module1.ON_Brep_NewOuterLoop(ptr, face_index), false, this);
    }

    /// <summary>
    /// Full set of NewTrim arguments: edge, reverse flag, loop and 2D curve index.
    /// </summary>
    public unsafe OnBrepTrim NewTrim(ref OnBrepEdge edge, bool bRev3d, ref OnBrepLoop loop)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewTrim");
      }
      ON_BrepEdge* ptr2 = edge.m_ptr;
      // bRev3d becomes an int, true to 1 and false to 0; c2i defaults to -1 in this overload.
      int num = (!bRev3d ? 0 : 1);
      ON_BrepLoop* ptr3 = loop.m_ptr;
      return new OnBrepTrim(Module1.ON_Brep_NewTrim(ptr, ptr2, num, ptr3, -1), false, this);
    }

    public unsafe OnBrepTrim NewTrim(ref OnBrepEdge edge, bool bRev3d, ref OnBrepLoop loop, int c2i)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewTrim");
      }
      ON_BrepEdge* ptr2 = edge.m_ptr;
      int num = (!bRev3d ? 0 : 1);
      ON_BrepLoop* ptr3 = loop.m_ptr;
      return new OnBrepTrim(Module1.ON_Brep_NewTrim(ptr, ptr2, num, ptr3, c2i), false, this);
    }

    /// <summary>
    /// Overload without a loop; the native export receives the edge, the reverse flag and c2i -1.
    /// </summary>
    public unsafe OnBrepTrim NewTrim(ref OnBrepEdge edge, bool bRev3d)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewTrim");
      }
      ON_BrepEdge* ptr2 = edge.m_ptr;
      int num = (!bRev3d ? 0 : 1);
      return new OnBrepTrim(Module1.ON_Brep_NewTrim(ptr, ptr2, num, -1), false, this);
    }

    public unsafe OnBrepTrim NewTrim(ref OnBrepEdge edge, bool bRev3d, int c2i)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewTrim");
      }
      ON_BrepEdge* ptr2 = edge.m_ptr;
      int num = (!bRev3d ? 0 : 1);
      return new OnBrepTrim(Module1.ON_Brep_NewTrim(ptr, ptr2, num, c2i), false, this);
    }

    /// <summary>
    /// Overload without an edge; the reverse flag and loop are passed with c2i -1.
    /// </summary>
    public unsafe OnBrepTrim NewTrim(bool bRev3d, ref OnBrepLoop loop)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewTrim");
      }
      int num = (!bRev3d ? 0 : 1);
      ON_BrepLoop* ptr2 = loop.m_ptr;
      return new OnBrepTrim(Module1.ON_Brep_NewTrim(ptr, num, ptr2, -1), false, this);
    }

    public unsafe OnBrepTrim NewTrim(bool bRev3d, ref OnBrepLoop loop, int c2i)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewTrim");
      }
      int num = (!bRev3d ? 0 : 1);
      ON_BrepLoop* ptr2 = loop.m_ptr;
      return new OnBrepTrim(Module1.ON_Brep_NewTrim(ptr, num, ptr2, c2i), false, this);
    }

    /// <summary>
    /// Bare trim carrying only a 2D curve index, -1 here; NewTrim(int c2i) passes the caller's
    /// index.
    /// </summary>
    public unsafe OnBrepTrim NewTrim()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewTrim");
      }
      return new OnBrepTrim(Module1.ON_Brep_NewTrim(ptr, -1), false, this);
    }

    public unsafe OnBrepTrim NewTrim(int c2i)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewTrim");
      }
      return new OnBrepTrim(Module1.ON_Brep_NewTrim(ptr, c2i), false, this);
    }

    /// <summary>
    /// vertex must be an OnBrepVertex and is passed by const pointer; loop supplies its writable
    /// pointer.
    /// </summary>
    public unsafe OnBrepTrim NewSingularTrim(IOnBrepVertex vertex, ref OnBrepLoop loop, IOnSurface.ISO iso)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewSingularTrim");
      }
      ON_BrepVertex* cptr = ((OnBrepVertex)(object)vertex).m_cptr;
      ON_BrepLoop* ptr2 = loop.m_ptr;
      // The ISO enum is cast to ON_Surface.ISO, and c2i defaults to -1 in this overload.
      return new OnBrepTrim(Module1.ON_Brep_NewSingularTrim(ptr, cptr, ptr2, (ON_Surface.ISO)iso, -1), false, this);
    }

    public unsafe OnBrepTrim NewSingularTrim(IOnBrepVertex vertex, ref OnBrepLoop loop, IOnSurface.ISO iso, int c2i)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewSingularTrim");
      }
      ON_BrepVertex* cptr = ((OnBrepVertex)(object)vertex).m_cptr;
      ON_BrepLoop* ptr2 = loop.m_ptr;
      return new OnBrepTrim(Module1.ON_Brep_NewSingularTrim(ptr, cptr, ptr2, (ON_Surface.ISO)iso, c2i), false, this);
    }

    /// <summary>
    /// s and t reach the native call unchanged, together with the face's writable pointer.
    /// </summary>
    public unsafe OnBrepVertex NewPointOnFace(ref OnBrepFace face, double s, double t)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewPointOnFace");
      }
      ON_BrepFace* ptr2 = face.m_ptr;
      return new OnBrepVertex(Module1.ON_Brep_NewPointOnFace(ptr, ptr2, s, t), false, this);
    }

    /// <summary>
    /// Defaults: reverse flag 0 and 2D curve index -1.
    /// </summary>
    public unsafe OnBrepTrim NewCurveOnFace(ref OnBrepFace face, ref OnBrepEdge edge)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewCurveOnFace");
      }
      ON_BrepFace* ptr2 = face.m_ptr;
      ON_BrepEdge* ptr3 = edge.m_ptr;
      // Both face and edge are passed through their writable pointers even though they arrive as
      // ref parameters.
      return new OnBrepTrim(Module1.ON_Brep_NewCurveOnFace(ptr, ptr2, ptr3, 0, -1), false, this);
    }

    public unsafe OnBrepTrim NewCurveOnFace(ref OnBrepFace face, ref OnBrepEdge edge, bool bRev3d)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewCurveOnFace");
      }
      ON_BrepFace* ptr2 = face.m_ptr;
      ON_BrepEdge* ptr3 = edge.m_ptr;
      int num = (!bRev3d ? 0 : 1);
      return new OnBrepTrim(Module1.ON_Brep_NewCurveOnFace(ptr, ptr2, ptr3, num, -1), false, this);
    }

    public unsafe OnBrepTrim NewCurveOnFace(ref OnBrepFace face, ref OnBrepEdge edge, bool bRev3d, int c2i)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "NewCurveOnFace");
      }
      ON_BrepFace* ptr2 = face.m_ptr;
      ON_BrepEdge* ptr3 = edge.m_ptr;
      int num = (!bRev3d ? 0 : 1);
      return new OnBrepTrim(Module1.ON_Brep_NewCurveOnFace(ptr, ptr2, ptr3, num, c2i), false, this);
    }

    /// <summary>
    /// This brep must be writable; the other brep is only read through its const pointer, so it may
    /// be a read-only wrapper.
    /// </summary>
    public unsafe void Append(IOnBrep brep)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "Append");
      }
      OnBrep onBrep = (OnBrep)(object)brep;
      // brep must be a non-null OnBrep, because its constNativePtr is read after the cast.
      Module1.ON_Brep_Append(ptr, onBrep.constNativePtr);
    }

    public unsafe void SetVertices()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetVertices");
      }
      Module1.ON_Brep_SetVertices(ptr);
    }

    /// <summary>
    /// The trim, loop and face overloads narrow the operation to one component; the argumentless
    /// overload passes only the brep.
    /// </summary>
    public unsafe bool SetTrimIsoFlags(ref OnBrepTrim trim)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTrimIsoFlags");
      }
      ON_BrepTrim* ptr2 = trim.m_ptr;
      return Module1.ON_Brep_SetTrimIsoFlags(ptr, ptr2);
    }

    public unsafe bool SetTrimIsoFlags(ref OnBrepLoop loop)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTrimIsoFlags");
      }
      ON_BrepLoop* ptr2 = loop.m_ptr;
      return Module1.ON_Brep_SetTrimIsoFlags(ptr, ptr2);
    }

    public unsafe bool SetTrimIsoFlags(ref OnBrepFace face)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTrimIsoFlags");
      }
      ON_BrepFace* ptr2 = face.m_ptr;
      return Module1.ON_Brep_SetTrimIsoFlags(ptr, ptr2);
    }

    public unsafe bool SetTrimIsoFlags()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTrimIsoFlags");
      }
      return Module1.ON_Brep_SetTrimIsoFlags(ptr);
    }

    /// <summary>
    /// The one-argument form defaults bLazy to 1, while SetTrimTypeFlags defaults it to 0.
    /// </summary>
    public unsafe IOnBrepTrim.TYPE TrimType(IOnBrepTrim trim)
    {
      ON_BrepTrim* cptr = ((OnBrepTrim)(object)trim).m_cptr;
      // Example: TrimType(t) matches TrimType(t, true), but SetTrimTypeFlags(ref t) matches
      // SetTrimTypeFlags(ref t, false). The native int is cast to the managed trim type.
      return (IOnBrepTrim.TYPE)Module1.ON_Brep_TrimType(this.constNativePtr, cptr, 1);
    }

    public unsafe IOnBrepTrim.TYPE TrimType(IOnBrepTrim trim, bool bLazy)
    {
      ON_BrepTrim* cptr = ((OnBrepTrim)(object)trim).m_cptr;
      int num = (!bLazy ? 0 : 1);
      return (IOnBrepTrim.TYPE)Module1.ON_Brep_TrimType(this.constNativePtr, cptr, num);
    }

    /// <summary>
    /// Each SetTrimTypeFlags overload converts bLazy to 0 or 1 and uses 0 when it is omitted.
    /// </summary>
    public unsafe bool SetTrimTypeFlags(ref OnBrepTrim trim)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTrimTypeFlags");
      }
      ON_BrepTrim* ptr2 = trim.m_ptr;
      return Module1.ON_Brep_SetTrimTypeFlags(ptr, ptr2, 0);
    }

    public unsafe bool SetTrimTypeFlags(ref OnBrepTrim trim, bool bLazy)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTrimTypeFlags");
      }
      ON_BrepTrim* ptr2 = trim.m_ptr;
      int num = (!bLazy ? 0 : 1);
      return Module1.ON_Brep_SetTrimTypeFlags(ptr, ptr2, num);
    }

    public unsafe bool SetTrimTypeFlags(ref OnBrepLoop loop)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTrimTypeFlags");
      }
      ON_BrepLoop* ptr2 = loop.m_ptr;
      return Module1.ON_Brep_SetTrimTypeFlags(ptr, ptr2, 0);
    }

    public unsafe bool SetTrimTypeFlags(ref OnBrepLoop face, bool bLazy)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTrimTypeFlags");
      }
      ON_BrepLoop* ptr2 = face.m_ptr;
      int num = (!bLazy ? 0 : 1);
      return Module1.ON_Brep_SetTrimTypeFlags(ptr, ptr2, num);
    }

    public unsafe bool SetTrimTypeFlags(ref OnBrepFace face)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTrimTypeFlags");
      }
      ON_BrepFace* ptr2 = face.m_ptr;
      return Module1.ON_Brep_SetTrimTypeFlags(ptr, ptr2, 0);
    }

    public unsafe bool SetTrimTypeFlags(ref OnBrepFace face, bool bLazy)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTrimTypeFlags");
      }
      ON_BrepFace* ptr2 = face.m_ptr;
      int num = (!bLazy ? 0 : 1);
      return Module1.ON_Brep_SetTrimTypeFlags(ptr, ptr2, num);
    }

    public unsafe bool SetTrimTypeFlags()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTrimTypeFlags");
      }
      return Module1.ON_Brep_SetTrimTypeFlags(ptr, 0);
    }

    public unsafe bool SetTrimTypeFlags(bool bLazy)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTrimTypeFlags");
      }
      int num = (!bLazy ? 0 : 1);
      return Module1.ON_Brep_SetTrimTypeFlags(ptr, num);
    }

    /// <summary>
    /// arg2's writable point pointer goes to the native call; the ref is never reassigned, so arg2
    /// must already wrap a point. The 3D variants below work the same way.
    /// </summary>
    public unsafe bool GetTrim2dStart(int trim_index, ref On2dPoint arg2)
    {
      ON_2dPoint* ptr = arg2.m_ptr;
      return Module1.ON_Brep_GetTrim2dStart(this.constNativePtr, trim_index, ptr);
    }

    public unsafe bool GetTrim2dEnd(int trim_index, ref On2dPoint arg2)
    {
      ON_2dPoint* ptr = arg2.m_ptr;
      return Module1.ON_Brep_GetTrim2dEnd(this.constNativePtr, trim_index, ptr);
    }

    public unsafe bool GetTrim3dStart(int trim_index, ref On3dPoint arg2)
    {
      ON_3dPoint* ptr = arg2.m_ptr;
      return Module1.ON_Brep_GetTrim3dStart(this.constNativePtr, trim_index, ptr);
    }

    public unsafe bool GetTrim3dEnd(int trim_index, ref On3dPoint arg2)
    {
      ON_3dPoint* ptr = arg2.m_ptr;
      return Module1.ON_Brep_GetTrim3dEnd(this.constNativePtr, trim_index, ptr);
    }

    /// <summary>
    /// The loop is passed by const pointer and the native int result is cast to the managed loop
    /// type.
    /// </summary>
    public unsafe IOnBrepLoop.TYPE ComputeLoopType(IOnBrepLoop loop)
    {
      ON_BrepLoop* cptr = ((OnBrepLoop)(object)loop).m_cptr;
      return (IOnBrepLoop.TYPE)Module1.ON_Brep_ComputeLoopType(this.constNativePtr, cptr);
    }

    public unsafe bool SetVertexTolerance(ref OnBrepVertex vertex)
    {
      ON_BrepVertex* ptr = vertex.m_ptr;
      return Module1.ON_Brep_SetVertexTolerance(this.constNativePtr, ptr, 0);
    }

    public unsafe bool SetVertexTolerance(ref OnBrepVertex vertex, bool bLazy)
    {
      ON_BrepVertex* ptr = vertex.m_ptr;
      int num = (!bLazy ? 0 : 1);
      return Module1.ON_Brep_SetVertexTolerance(this.constNativePtr, ptr, num);
    }

    /// <summary>
    /// bLazy defaults to 0 for vertex, trim and edge tolerances alike; the bool overloads convert
    /// it to 0 or 1.
    /// </summary>
    public unsafe bool SetVertexTolerances()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetVertexTolerances");
      }
      return Module1.ON_Brep_SetVertexTolerances(ptr, 0);
    }

    public unsafe bool SetVertexTolerances(bool bLazy)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetVertexTolerances");
      }
      int num = (!bLazy ? 0 : 1);
      return Module1.ON_Brep_SetVertexTolerances(ptr, num);
    }

    public unsafe bool SetTrimTolerances()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTrimTolerances");
      }
      return Module1.ON_Brep_SetTrimTolerances(ptr, 0);
    }

    public unsafe bool SetTrimTolerances(bool bLazy)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTrimTolerances");
      }
      int num = (!bLazy ? 0 : 1);
      return Module1.ON_Brep_SetTrimTolerances(ptr, num);
    }

    public unsafe bool SetEdgeTolerances()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetEdgeTolerances");
      }
      return Module1.ON_Brep_SetEdgeTolerances(ptr, 0);
    }

    public unsafe bool SetEdgeTolerances(bool bLazy)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetEdgeTolerances");
      }
      int num = (!bLazy ? 0 : 1);
      return Module1.ON_Brep_SetEdgeTolerances(ptr, num);
    }

    /// <summary>
    /// The native argument order is bLazy followed by seven set-flags.
    /// </summary>
    public unsafe void SetTolerancesBoxesAndFlags()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTolerancesBoxesAndFlags");
      }
      // This overload sends (0,1,1,1,1,1,1,1). Longer overloads take flags from the left and leave
      // the rest at 1, so SetTolerancesBoxesAndFlags(true, false) sends (1,0,1,1,1,1,1,1).
      Module1.ON_Brep_SetTolerancesBoxesAndFlags(ptr, 0, 1, 1, 1, 1, 1, 1, 1);
    }

    public unsafe void SetTolerancesBoxesAndFlags(bool bLazy)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTolerancesBoxesAndFlags");
      }
      int num = (!bLazy ? 0 : 1);
      Module1.ON_Brep_SetTolerancesBoxesAndFlags(ptr, num, 1, 1, 1, 1, 1, 1, 1);
    }

    public unsafe void SetTolerancesBoxesAndFlags(bool bLazy, bool bSetVertexTolerances)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTolerancesBoxesAndFlags");
      }
      int num = (!bLazy ? 0 : 1);
      int num2 = (!bSetVertexTolerances ? 0 : 1);
      Module1.ON_Brep_SetTolerancesBoxesAndFlags(ptr, num, num2, 1, 1, 1, 1, 1, 1);
    }

    public unsafe void SetTolerancesBoxesAndFlags(bool bLazy, bool bSetVertexTolerances, bool bSetEdgeTolerances)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTolerancesBoxesAndFlags");
      }
      int num = (!bLazy ? 0 : 1);
      int num2 = (!bSetVertexTolerances ? 0 : 1);
      int num3 = (!bSetEdgeTolerances ? 0 : 1);
      Module1.ON_Brep_SetTolerancesBoxesAndFlags(ptr, num, num2, num3, 1, 1, 1, 1, 1);
    }

    public unsafe void SetTolerancesBoxesAndFlags(bool bLazy, bool bSetVertexTolerances, bool bSetEdgeTolerances, bool bSetTrimTolerances)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTolerancesBoxesAndFlags");
      }
      int num = (!bLazy ? 0 : 1);
      int num2 = (!bSetVertexTolerances ? 0 : 1);
      int num3 = (!bSetEdgeTolerances ? 0 : 1);
      int num4 = (!bSetTrimTolerances ? 0 : 1);
      Module1.ON_Brep_SetTolerancesBoxesAndFlags(ptr, num, num2, num3, num4, 1, 1, 1, 1);
    }

    public unsafe void SetTolerancesBoxesAndFlags(bool bLazy, bool bSetVertexTolerances, bool bSetEdgeTolerances, bool bSetTrimTolerances, bool bSetTrimIsoFlags)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTolerancesBoxesAndFlags");
      }
      int num = (!bLazy ? 0 : 1);
      int num2 = (!bSetVertexTolerances ? 0 : 1);
      int num3 = (!bSetEdgeTolerances ? 0 : 1);
      int num4 = (!bSetTrimTolerances ? 0 : 1);
      int num5 = (!bSetTrimIsoFlags ? 0 : 1);
      Module1.ON_Brep_SetTolerancesBoxesAndFlags(ptr, num, num2, num3, num4, num5, 1, 1, 1);
    }

    public unsafe void SetTolerancesBoxesAndFlags(bool bLazy, bool bSetVertexTolerances, bool bSetEdgeTolerances, bool bSetTrimTolerances, bool bSetTrimIsoFlags, bool bSetTrimTypeFlags)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTolerancesBoxesAndFlags");
      }
      int num = (!bLazy ? 0 : 1);
      int num2 = (!bSetVertexTolerances ? 0 : 1);
      int num3 = (!bSetEdgeTolerances ? 0 : 1);
      int num4 = (!bSetTrimTolerances ? 0 : 1);
      int num5 = (!bSetTrimIsoFlags ? 0 : 1);
      int num6 = (!bSetTrimTypeFlags ? 0 : 1);
      Module1.ON_Brep_SetTolerancesBoxesAndFlags(ptr, num, num2, num3, num4, num5, num6, 1, 1);
    }

    public unsafe void SetTolerancesBoxesAndFlags(bool bLazy, bool bSetVertexTolerances, bool bSetEdgeTolerances, bool bSetTrimTolerances, bool bSetTrimIsoFlags, bool bSetTrimTypeFlags, bool bSetLoopTypeFlags)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTolerancesBoxesAndFlags");
      }
      int num = (!bLazy ? 0 : 1);
      int num2 = (!bSetVertexTolerances ? 0 : 1);
      int num3 = (!bSetEdgeTolerances ? 0 : 1);
      int num4 = (!bSetTrimTolerances ? 0 : 1);
      int num5 = (!bSetTrimIsoFlags ? 0 : 1);
      int num6 = (!bSetTrimTypeFlags ? 0 : 1);
      int num7 = (!bSetLoopTypeFlags ? 0 : 1);
      Module1.ON_Brep_SetTolerancesBoxesAndFlags(ptr, num, num2, num3, num4, num5, num6, num7, 1);
    }

    /// <summary>
    /// Full form: every bool becomes 0 or 1 in declared order, with bSetTrimBoxes last.
    /// </summary>
    public unsafe void SetTolerancesBoxesAndFlags(bool bLazy, bool bSetVertexTolerances, bool bSetEdgeTolerances, bool bSetTrimTolerances, bool bSetTrimIsoFlags, bool bSetTrimTypeFlags, bool bSetLoopTypeFlags, bool bSetTrimBoxes)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTolerancesBoxesAndFlags");
      }
      int num = (!bLazy ? 0 : 1);
      int num2 = (!bSetVertexTolerances ? 0 : 1);
      int num3 = (!bSetEdgeTolerances ? 0 : 1);
      int num4 = (!bSetTrimTolerances ? 0 : 1);
      int num5 = (!bSetTrimIsoFlags ? 0 : 1);
      int num6 = (!bSetTrimTypeFlags ? 0 : 1);
      int num7 = (!bSetLoopTypeFlags ? 0 : 1);
      int num8 = (!bSetTrimBoxes ? 0 : 1);
      Module1.ON_Brep_SetTolerancesBoxesAndFlags(ptr, num, num2, num3, num4, num5, num6, num7, num8);
    }

    /// <summary>
    /// max_count defaults to 0; the edge-curve and trim-curve counts below use the same default.
    /// </summary>
    public unsafe int SurfaceUseCount(int surface_index)
    {
      return Module1.ON_Brep_SurfaceUseCount(this.constNativePtr, surface_index, 0);
    }

    public unsafe int SurfaceUseCount(int surface_index, int max_count)
    {
      return Module1.ON_Brep_SurfaceUseCount(this.constNativePtr, surface_index, max_count);
    }

    public unsafe int EdgeCurveUseCount(int c3_index)
    {
      return Module1.ON_Brep_EdgeCurveUseCount(this.constNativePtr, c3_index, 0);
    }

    public unsafe int EdgeCurveUseCount(int c3_index, int max_count)
    {
      return Module1.ON_Brep_EdgeCurveUseCount(this.constNativePtr, c3_index, max_count);
    }

    public unsafe int TrimCurveUseCount(int c2_index)
    {
      return Module1.ON_Brep_TrimCurveUseCount(this.constNativePtr, c2_index, 0);
    }

    public unsafe int TrimCurveUseCount(int c2_index, int max_count)
    {
      return Module1.ON_Brep_TrimCurveUseCount(this.constNativePtr, c2_index, max_count);
    }

    /// <summary>
    /// Delegates to the array overload with bRevCurveIfFaceRevIsTrue true.
    /// </summary>
    public unsafe int Loop3dCurve(IOnBrepLoop loop, ref OnCurve[] curve_list)
    {
      return Loop3dCurve(loop, ref curve_list, true);
    }

    public unsafe int Loop3dCurve(IOnBrepLoop loop, ref OnCurve[] curve_list, bool bRevCurveIfFaceRevIsTrue)
    {
      // loop must be an OnBrepLoop; the cast has no object step, but the effect is the same, and a
      // null loop throws on the field read.
      ON_Curve*[] a = Module1.ON_Brep_Loop3dCurve(this.constNativePtr, ((OnBrepLoop)loop).m_cptr, bRevCurveIfFaceRevIsTrue);
      curve_list = new OnCurve[a.Length];
      // Each non-null native curve gets its own wrapper with handleDelete true and no owner; null
      // entries stay null in curve_list.
      for (int i = 0; i < a.Length; i++)
        curve_list[i] = a[i] == null ? null : new OnCurve(a[i], true, null);
      // The count includes null entries: for {c0, null, c2} the list holds two wrappers and a
      // null, and 3 is returned.
      return a.Length;
    }

    public unsafe int CreateMesh(IOnMeshParameters mp, ref OnMesh[] mesh_list)
    {
      // Same wrapping as the array Loop3dCurve: mesh wrappers with handleDelete true, null entries
      // kept, full length returned.
      ON_Mesh*[] a = Module1.ON_Brep_CreateMesh(this.constNativePtr, ((OnMeshParameters)mp).m_cptr);
      mesh_list = new OnMesh[a.Length];
      for (int i = 0; i < a.Length; i++)
        mesh_list[i] = a[i] == null ? null : new OnMesh(a[i], true, null);
      return a.Length;
    }

    public unsafe int GetMesh(OnEnumerations.mesh_type mesh_type, ref IOnMesh[] meshes)
    {
      // The managed mesh_type is passed without a cast here.
      ON_Mesh*[] a = Module1.ON_Brep_GetMesh(this.constNativePtr, mesh_type);
      meshes = new IOnMesh[a.Length];
      int count = 0;
      // Unlike CreateMesh, each mesh is wrapped with the two-argument constructor and this brep as
      // owner.
      for (int i = 0; i < a.Length; i++)
        if (a[i] != null) { meshes[i] = new OnMesh(a[i], this); count++; }
      // Only non-null entries are counted, so the result can be smaller than meshes.Length: for
      // {m0, null} the array length is 2 and 1 is returned.
      return count;
    }

    public unsafe int GetConnectedComponents(ref OnBrep[] components, bool bDuplicateMeshes)
    {
      // bDuplicateMeshes is passed as bool to the native export.
      ON_Brep*[] a = Module1.ON_Brep_GetConnectedComponents(this.constNativePtr, bDuplicateMeshes);
      components = new OnBrep[a.Length];
      // Every entry is wrapped with handleDelete true and no owner; entries are not checked for
      // null.
      for (int i = 0; i < a.Length; i++)
        components[i] = new OnBrep(a[i], true, null);
      return a.Length;
    }

    /// <summary>
    /// The single-curve overload passes 0 as the reverse flag, whereas Loop3dCurve(loop, ref list)
    /// passes true.
    /// </summary>
    public unsafe OnCurve Loop3dCurve(IOnBrepLoop loop)
    {
      ON_Brep* cptr = this.constNativePtr;
      ON_BrepLoop* cptr2 = ((OnBrepLoop)(object)loop).m_cptr;
      // A null native curve returns null; otherwise the curve is wrapped with handleDelete true
      // and no owner.
      ON_Curve* ptr = Module1.ON_Brep_Loop3dCurve(cptr, cptr2, 0);
      if (!(IntPtr.Zero != (IntPtr)ptr))
      {
        return null;
      }
      return new OnCurve(ptr, true, null);
    }

    public unsafe OnCurve Loop3dCurve(IOnBrepLoop loop, bool bRevCurveIfFaceRevIsTrue)
    {
      ON_Brep* cptr = this.constNativePtr;
      ON_BrepLoop* cptr2 = ((OnBrepLoop)(object)loop).m_cptr;
      int num = (!bRevCurveIfFaceRevIsTrue ? 0 : 1);
      ON_Curve* ptr = Module1.ON_Brep_Loop3dCurve(cptr, cptr2, num);
      if (!(IntPtr.Zero != (IntPtr)ptr))
      {
        return null;
      }
      return new OnCurve(ptr, true, null);
    }

    /// <summary>
    /// The 2D curve is wrapped with handleDelete true and no owner, or null is returned when none
    /// is produced.
    /// </summary>
    public unsafe OnCurve Loop2dCurve(IOnBrepLoop loop)
    {
      ON_Brep* cptr = this.constNativePtr;
      ON_BrepLoop* cptr2 = ((OnBrepLoop)(object)loop).m_cptr;
      ON_Curve* ptr = Module1.ON_Brep_Loop2dCurve(cptr, cptr2);
      if (!(IntPtr.Zero != (IntPtr)ptr))
      {
        return null;
      }
      return new OnCurve(ptr, true, null);
    }

    public unsafe bool IsSolid()
    {
      return Module1.ON_Brep_IsSolid(this.constNativePtr);
    }

    /// <summary>
    /// Passes null for both optional outputs; the ref overloads at the end of the class return them
    /// to the caller.
    /// </summary>
    public unsafe bool IsManifold()
    {
      return Module1.ON_Brep_IsManifold(this.constNativePtr, (int *)0, (IntPtr)0);
    }

    /// <summary>
    /// P must be an On3dPoint; tolerance and bStrictlyInside are forwarded unchanged.
    /// </summary>
    public unsafe bool IsPointInside(IOn3dPoint P, double tolerance, bool bStrictlyInside)
    {
      ON_3dPoint* cptr = ((On3dPoint)(object)P).constPointer;
      // The point value is dereferenced from its const pointer, so the native side receives a
      // copy.
      return Module1.ON_Brep_IsPointInside(this.constNativePtr, *cptr, tolerance, bStrictlyInside);
    }

    public unsafe bool IsSurface()
    {
      return Module1.ON_Brep_IsSurface(this.constNativePtr);
    }

    public unsafe bool FaceIsSurface(int face_index)
    {
      return Module1.ON_Brep_FaceIsSurface(this.constNativePtr, face_index);
    }

    public unsafe bool LoopIsSurfaceBoundary(int loop_index)
    {
      return Module1.ON_Brep_LoopIsSurfaceBoundary(this.constNativePtr, loop_index);
    }

    public unsafe bool FlipReversedSurfaces()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "FlipReversedSurfaces");
      }
      return Module1.ON_Brep_FlipReversedSurfaces(ptr);
    }

    /// <summary>
    /// arg2 must be a non-null OnInterval. Unlike SetEdgeCurve, there is no null mapping here, so
    /// null throws NullReferenceException at the field read.
    /// </summary>
    public unsafe bool SetTrimDomain(int trim_index, IOnInterval arg2)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetTrimDomain");
      }
      // The interval's const pointer is enough, because only the brep is changed.
      ON_Interval* cptr = ((OnInterval)(object)arg2).m_cptr;
      return Module1.ON_Brep_SetTrimDomain(ptr, trim_index, cptr);
    }

    public unsafe bool SetEdgeDomain(int edge_index, IOnInterval arg2)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SetEdgeDomain");
      }
      ON_Interval* cptr = ((OnInterval)(object)arg2).m_cptr;
      return Module1.ON_Brep_SetEdgeDomain(ptr, edge_index, cptr);
    }

    /// <summary>
    /// Whole-brep flip; FlipFace and FlipLoop below apply it to one component given by ref.
    /// </summary>
    public unsafe void Flip()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "Flip");
      }
      Module1.ON_Brep_Flip(ptr);
    }

    public unsafe void FlipFace(ref OnBrepFace face)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "FlipFace");
      }
      ON_BrepFace* ptr2 = face.m_ptr;
      Module1.ON_Brep_FlipFace(ptr, ptr2);
    }

    public unsafe void FlipLoop(ref OnBrepLoop loop)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "FlipLoop");
      }
      ON_BrepLoop* ptr2 = loop.m_ptr;
      Module1.ON_Brep_FlipLoop(ptr, ptr2);
    }

    public unsafe int LoopDirection(IOnBrepLoop loop)
    {
      ON_BrepLoop* cptr = ((OnBrepLoop)(object)loop).m_cptr;
      return Module1.ON_Brep_LoopDirection(this.constNativePtr, cptr);
    }

    public unsafe bool SortFaceLoops(ref OnBrepFace face)
    {
      ON_BrepFace* ptr = face.m_ptr;
      return Module1.ON_Brep_SortFaceLoops(this.constNativePtr, ptr);
    }

    /// <summary>
    /// Both bools become 0 or 1; the face supplies its writable pointer, and tolerance is passed
    /// unchanged.
    /// </summary>
    public unsafe bool RebuildEdges(ref OnBrepFace face, double tolerance, bool bRebuildSharedEdges, bool bRebuildVertices)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "RebuildEdges");
      }
      ON_BrepFace* ptr2 = face.m_ptr;
      int num = (!bRebuildSharedEdges ? 0 : 1);
      int num2 = (!bRebuildVertices ? 0 : 1);
      return Module1.ON_Brep_RebuildEdges(ptr, ptr2, tolerance, num, num2);
    }

    /// <summary>
    /// The face-orientation check defaults to 1 in this overload; the next one converts
    /// bCheckFaceOrientaion to 0 or 1.
    /// </summary>
    public unsafe bool JoinEdges(ref OnBrepEdge edge, ref OnBrepEdge other_edge, double join_tolerance)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "JoinEdges");
      }
      ON_BrepEdge* ptr2 = edge.m_ptr;
      ON_BrepEdge* ptr3 = other_edge.m_ptr;
      return Module1.ON_Brep_JoinEdges(ptr, ptr2, ptr3, join_tolerance, 1);
    }

    public unsafe bool JoinEdges(ref OnBrepEdge edge, ref OnBrepEdge other_edge, double join_tolerance, bool bCheckFaceOrientaion)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "JoinEdges");
      }
      ON_BrepEdge* ptr2 = edge.m_ptr;
      ON_BrepEdge* ptr3 = other_edge.m_ptr;
      int num = (!bCheckFaceOrientaion ? 0 : 1);
      return Module1.ON_Brep_JoinEdges(ptr, ptr2, ptr3, join_tolerance, num);
    }

    public unsafe bool CombineCoincidentVertices(ref OnBrepVertex vertex0, ref OnBrepVertex vertex1)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "CombineCoincidentVertices");
      }
      ON_BrepVertex* ptr2 = vertex0.m_ptr;
      ON_BrepVertex* ptr3 = vertex1.m_ptr;
      return Module1.ON_Brep_CombineCoincidentVertices(ptr, ptr2, ptr3);
    }

    public unsafe bool CombineCoincidentEdges(ref OnBrepEdge edge0, ref OnBrepEdge edge1)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "CombineCoincidentEdges");
      }
      ON_BrepEdge* ptr2 = edge0.m_ptr;
      ON_BrepEdge* ptr3 = edge1.m_ptr;
      return Module1.ON_Brep_CombineCoincidentEdges(ptr, ptr2, ptr3);
    }

    /// <summary>
    /// The angle tolerance defaults to OnUtil.On_DEFAULT_ANGLE_TOLERANCE. A null native edge yields
    /// null, otherwise a wrapper with a false flag and this brep as owner.
    /// </summary>
    public unsafe OnBrepEdge CombineContiguousEdges(int edge_index0, int edge_index1)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "CombineContiguousEdges");
      }
      ON_BrepEdge* ptr2 = Module1.ON_Brep_CombineContiguousEdges(ptr, edge_index0, edge_index1, OnUtil.On_DEFAULT_ANGLE_TOLERANCE);
      if (!(IntPtr.Zero != (IntPtr)ptr2))
      {
        return null;
      }
      return new OnBrepEdge(ptr2, false, this);
    }

    public unsafe OnBrepEdge CombineContiguousEdges(int edge_index0, int edge_index1, double angle_tolerance_radians)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "CombineContiguousEdges");
      }
      ON_BrepEdge* ptr2 = Module1.ON_Brep_CombineContiguousEdges(ptr, edge_index0, edge_index1, angle_tolerance_radians);
      if (!(IntPtr.Zero != (IntPtr)ptr2))
      {
        return null;
      }
      return new OnBrepEdge(ptr2, false, this);
    }

    /// <summary>
    /// Defaults: vertex_index -1 and bSetTrimBoxesAndFlags true.
    /// </summary>
    public unsafe bool SplitEdge(int edge_index, double edge_t, IArraydouble trim_t)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SplitEdge");
      }
      NativeDoubleArray* cptr = ((Arraydouble)(object)trim_t).m_cptr;
      // trim_t must be an Arraydouble, read through its const pointer; edge_t is passed unchanged.
      return Module1.ON_Brep_SplitEdge(ptr, edge_index, edge_t, cptr, -1, true);
    }

    public unsafe bool SplitEdge(int edge_index, double edge_t, IArraydouble trim_t, int vertex_index)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SplitEdge");
      }
      NativeDoubleArray* cptr = ((Arraydouble)(object)trim_t).m_cptr;
      return Module1.ON_Brep_SplitEdge(ptr, edge_index, edge_t, cptr, vertex_index, true);
    }

    public unsafe bool SplitEdge(int edge_index, double edge_t, IArraydouble trim_t, int vertex_index, bool bSetTrimBoxesAndFlags)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SplitEdge");
      }
      NativeDoubleArray* cptr = ((Arraydouble)(object)trim_t).m_cptr;
      return Module1.ON_Brep_SplitEdge(ptr, edge_index, edge_t, cptr, vertex_index, bSetTrimBoxesAndFlags);
    }

    /// <summary>
    /// min_degree defaults to 0 in the argumentless overload.
    /// </summary>
    public unsafe bool SplitClosedFaces()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SplitClosedFaces");
      }
      return Module1.ON_Brep_SplitClosedFaces(ptr, 0);
    }

    public unsafe bool SplitClosedFaces(int min_degree)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SplitClosedFaces");
      }
      return Module1.ON_Brep_SplitClosedFaces(ptr, min_degree);
    }

    public unsafe bool SplitBipolarFaces()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "SplitBipolarFaces");
      }
      return Module1.ON_Brep_SplitBipolarFaces(ptr);
    }

    /// <summary>
    /// Deletions take the component by ref and pass its writable pointer; the managed wrapper is
    /// not changed and keeps holding that pointer.
    /// </summary>
    public unsafe void DeleteVertex(ref OnBrepVertex vertex)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "DeleteVertex");
      }
      ON_BrepVertex* ptr2 = vertex.m_ptr;
      Module1.ON_Brep_DeleteVertex(ptr, ptr2);
    }

    /// <summary>
    /// bDeleteEdgeVertices becomes 0 or 1; DeleteTrim, DeleteLoop and DeleteFace convert their
    /// flags the same way.
    /// </summary>
    public unsafe void DeleteEdge(ref OnBrepEdge edge, bool bDeleteEdgeVertices)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "DeleteEdge");
      }
      ON_BrepEdge* ptr2 = edge.m_ptr;
      int num = (!bDeleteEdgeVertices ? 0 : 1);
      Module1.ON_Brep_DeleteEdge(ptr, ptr2, num);
    }

    public unsafe void DeleteTrim(ref OnBrepTrim trim, bool bDeleteTrimEdges)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "DeleteTrim");
      }
      ON_BrepTrim* ptr2 = trim.m_ptr;
      int num = (!bDeleteTrimEdges ? 0 : 1);
      Module1.ON_Brep_DeleteTrim(ptr, ptr2, num);
    }

    public unsafe void DeleteLoop(ref OnBrepLoop loop, bool bDeleteLoopEdges)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "DeleteLoop");
      }
      ON_BrepLoop* ptr2 = loop.m_ptr;
      int num = (!bDeleteLoopEdges ? 0 : 1);
      Module1.ON_Brep_DeleteLoop(ptr, ptr2, num);
    }

    public unsafe void DeleteFace(ref OnBrepFace face, bool bDeleteFaceEdges)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "DeleteFace");
      }
      ON_BrepFace* ptr2 = face.m_ptr;
      int num = (!bDeleteFaceEdges ? 0 : 1);
      Module1.ON_Brep_DeleteFace(ptr, ptr2, num);
    }

    /// <summary>
    /// Surfaces and curves are deleted by index, so no component wrapper is needed.
    /// </summary>
    public unsafe void DeleteSurface(int s_index)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "DeleteSurface");
      }
      Module1.ON_Brep_DeleteSurface(ptr, s_index);
    }

    public unsafe void Delete2dCurve(int c2_index)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "Delete2dCurve");
      }
      Module1.ON_Brep_Delete2dCurve(ptr, c2_index);
    }

    public unsafe void Delete3dCurve(int c3_index)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "Delete3dCurve");
      }
      Module1.ON_Brep_Delete3dCurve(ptr, c3_index);
    }

    /// <summary>
    /// The face index and label pass through unchanged; LabelConnectedComponents below returns the
    /// native int as is.
    /// </summary>
    public unsafe void LabelConnectedComponent(int face_index, int label)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "LabelConnectedComponent");
      }
      Module1.ON_Brep_LabelConnectedComponent(ptr, face_index, label);
    }

    public unsafe int LabelConnectedComponents()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "LabelConnectedComponents");
      }
      return Module1.ON_Brep_LabelConnectedComponents(ptr);
    }

    /// <summary>
    /// Read-only query on constNativePtr.
    /// </summary>
    public unsafe bool HasRegionTopology()
    {
      return Module1.ON_Brep_HasRegionTopology(this.constNativePtr);
    }

    /// <summary>
    /// Wraps the native region topology with this brep as owner; the native result is not checked
    /// for null.
    /// </summary>
    public unsafe IOnBrepRegionTopology RegionTopology()
    {
      return new OnBrepRegionTopology(Module1.ON_Brep_RegionTopology(this.constNativePtr), this);
    }

    public unsafe void DestroyRegionTopology()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "DestroyRegionTopology");
      }
      Module1.ON_Brep_DestroyRegionTopology(ptr);
    }

    /// <summary>
    /// Works on the const pointer; bDuplicateMeshes becomes 0 or 1. The result is a new wrapper
    /// with handleDelete true and no owner, or null.
    /// </summary>
    public unsafe OnBrep DuplicateFace(int face_index, bool bDuplicateMeshes)
    {
      int num = (!bDuplicateMeshes ? 0 : 1);
      ON_Brep* ptr = Module1.ON_Brep_DuplicateFace(this.constNativePtr, face_index, num);
      if (!(IntPtr.Zero != (IntPtr)ptr))
      {
        return null;
      }
      return new OnBrep(ptr, true, null);
    }

    /// <summary>
    /// Needs a writable brep, unlike DuplicateFace.
    /// </summary>
    public unsafe OnBrep ExtractFace(int face_index)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "ExtractFace");
      }
      // The extracted brep is wrapped with handleDelete true and no owner, without a null check.
      return new OnBrep(Module1.ON_Brep_ExtractFace(ptr, face_index), true, null);
    }

    public unsafe bool StandardizeEdgeCurve(int edge_index, bool bAdjustEnds)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "StandardizeEdgeCurve");
      }
      return Module1.ON_Brep_StandardizeEdgeCurve(ptr, edge_index, bAdjustEnds);
    }

    public unsafe void StandardizeEdgeCurves(bool bAdjustEnds)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "StandardizeEdgeCurves");
      }
      Module1.ON_Brep_StandardizeEdgeCurves(ptr, bAdjustEnds);
    }

    public unsafe bool StandardizeTrimCurve(int trim_index)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "StandardizeTrimCurve");
      }
      return Module1.ON_Brep_StandardizeTrimCurve(ptr, trim_index);
    }

    public unsafe void StandardizeTrimCurves()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "StandardizeTrimCurves");
      }
      Module1.ON_Brep_StandardizeTrimCurves(ptr);
    }

    public unsafe bool StandardizeFaceSurface(int face_index)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "StandardizeFaceSurface");
      }
      return Module1.ON_Brep_StandardizeFaceSurface(ptr, face_index);
    }

    public unsafe void StardardizeFaceSurfaces()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "StardardizeFaceSurfaces");
      }
      Module1.ON_Brep_StardardizeFaceSurfaces(ptr);
    }

    /// <summary>
    /// Like each Standardize and Shrink member here, requires a writable brep and passes only the
    /// brep pointer and any index.
    /// </summary>
    public unsafe void Standardize()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "Standardize");
      }
      Module1.ON_Brep_Standardize(ptr);
    }

    public unsafe bool ShrinkSurface(ref OnBrepFace face)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "ShrinkSurface");
      }
      ON_BrepFace* ptr2 = face.m_ptr;
      return Module1.ON_Brep_ShrinkSurface(ptr, ptr2, 0);
    }

    /// <summary>
    /// The single-argument overload passes 0 for DisableSide.
    /// </summary>
    public unsafe bool ShrinkSurface(ref OnBrepFace face, int DisableSide)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "ShrinkSurface");
      }
      ON_BrepFace* ptr2 = face.m_ptr;
      return Module1.ON_Brep_ShrinkSurface(ptr, ptr2, DisableSide);
    }

    public unsafe bool ShrinkSurfaces()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "ShrinkSurfaces");
      }
      return Module1.ON_Brep_ShrinkSurfaces(ptr);
    }

    /// <summary>
    /// Compact and each Cull member require a writable brep and return the native bool unchanged.
    /// </summary>
    public unsafe bool Compact()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "Compact");
      }
      return Module1.ON_Brep_Compact(ptr);
    }

    public unsafe bool CullUnusedFaces()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "CullUnusedFaces");
      }
      return Module1.ON_Brep_CullUnusedFaces(ptr);
    }

    public unsafe bool CullUnusedLoops()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "CullUnusedLoops");
      }
      return Module1.ON_Brep_CullUnusedLoops(ptr);
    }

    public unsafe bool CullUnusedTrims()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "CullUnusedTrims");
      }
      return Module1.ON_Brep_CullUnusedTrims(ptr);
    }

    public unsafe bool CullUnusedEdges()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "CullUnusedEdges");
      }
      return Module1.ON_Brep_CullUnusedEdges(ptr);
    }

    public unsafe bool CullUnusedVertices()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "CullUnusedVertices");
      }
      return Module1.ON_Brep_CullUnusedVertices(ptr);
    }

    public unsafe bool CullUnused3dCurves()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "CullUnused3dCurves");
      }
      return Module1.ON_Brep_CullUnused3dCurves(ptr);
    }

    public unsafe bool CullUnused2dCurves()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "CullUnused2dCurves");
      }
      return Module1.ON_Brep_CullUnused2dCurves(ptr);
    }

    public unsafe bool CullUnusedSurfaces()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "CullUnusedSurfaces");
      }
      return Module1.ON_Brep_CullUnusedSurfaces(ptr);
    }

    /// <summary>
    /// Trim neighbours are read through the const pointer and the native index is returned
    /// unchanged.
    /// </summary>
    public unsafe int PrevTrim(int index)
    {
      return Module1.ON_Brep_PrevTrim(this.constNativePtr, index);
    }

    public unsafe int NextTrim(int index)
    {
      return Module1.ON_Brep_NextTrim(this.constNativePtr, index);
    }

    /// <summary>
    /// Passes 0 as the final argument; the ref overloads at the end of the class supply a real int
    /// for the other end.
    /// </summary>
    public unsafe int PrevEdge(int current_edge_index, int endi)
    {
      return Module1.ON_Brep_PrevEdge(this.constNativePtr, current_edge_index, endi, 0);
    }

    public unsafe int NextEdge(int current_edge_index, int endi)
    {
      return Module1.ON_Brep_NextEdge(this.constNativePtr, current_edge_index, endi, 0);
    }

    /// <summary>
    /// Returns a generic OnGeometry wrapper owned by this brep, or null; component_index must be an
    /// OnCOMPONENT_INDEX.
    /// </summary>
    public unsafe IOnGeometry BrepComponent(IOnCOMPONENT_INDEX component_index)
    {
      ON_Brep* cptr = this.constNativePtr;
      ON_COMPONENT_INDEX* cptr2 = ((OnCOMPONENT_INDEX)(object)component_index).m_cptr;
      // The component index value is copied out of its const pointer.
      ON_Geometry* ptr = Module1.ON_Brep_BrepComponent(cptr, *cptr2);
      if (!(IntPtr.Zero != (IntPtr)ptr))
      {
        return null;
      }
      return new OnGeometry(ptr, this);
    }

    /// <summary>
    /// Vertex, Edge, Trim, Loop and Face each come in a component-index and an int overload; each
    /// returns null for a null native result and otherwise a wrapper with a false flag and this
    /// brep as owner.
    /// </summary>
    public unsafe OnBrepVertex Vertex(IOnCOMPONENT_INDEX vertex_index)
    {
      ON_Brep* cptr = this.constNativePtr;
      ON_COMPONENT_INDEX* cptr2 = ((OnCOMPONENT_INDEX)(object)vertex_index).m_cptr;
      ON_BrepVertex* ptr = Module1.ON_Brep_Vertex(cptr, *cptr2);
      if (!(IntPtr.Zero != (IntPtr)ptr))
      {
        return null;
      }
      return new OnBrepVertex(ptr, false, this);
    }

    /// <summary>
    /// The int overload passes the index directly, with no component-index wrapper.
    /// </summary>
    public unsafe OnBrepVertex Vertex(int vertex_index)
    {
      ON_BrepVertex* ptr = Module1.ON_Brep_Vertex(this.constNativePtr, vertex_index);
      if (!(IntPtr.Zero != (IntPtr)ptr))
      {
        return null;
      }
      return new OnBrepVertex(ptr, false, this);
    }

    public unsafe OnBrepEdge Edge(IOnCOMPONENT_INDEX edge_index)
    {
      ON_Brep* cptr = this.constNativePtr;
      ON_COMPONENT_INDEX* cptr2 = ((OnCOMPONENT_INDEX)(object)edge_index).m_cptr;
      ON_BrepEdge* ptr = Module1.ON_Brep_Edge(cptr, *cptr2);
      if (!(IntPtr.Zero != (IntPtr)ptr))
      {
        return null;
      }
      return new OnBrepEdge(ptr, false, this);
    }

    public unsafe OnBrepEdge Edge(int edge_index)
    {
      ON_BrepEdge* ptr = Module1.ON_Brep_Edge(this.constNativePtr, edge_index);
      if (!(IntPtr.Zero != (IntPtr)ptr))
      {
        return null;
      }
      return new OnBrepEdge(ptr, false, this);
    }

    public unsafe OnBrepTrim Trim(IOnCOMPONENT_INDEX trim_index)
    {
      ON_Brep* cptr = this.constNativePtr;
      ON_COMPONENT_INDEX* cptr2 = ((OnCOMPONENT_INDEX)(object)trim_index).m_cptr;
      ON_BrepTrim* ptr = Module1.ON_Brep_Trim(cptr, *cptr2);
      if (!(IntPtr.Zero != (IntPtr)ptr))
      {
        return null;
      }
      return new OnBrepTrim(ptr, false, this);
    }

    public unsafe OnBrepTrim Trim(int trim_index)
    {
      ON_BrepTrim* ptr = Module1.ON_Brep_Trim(this.constNativePtr, trim_index);
      if (!(IntPtr.Zero != (IntPtr)ptr))
      {
        return null;
      }
      return new OnBrepTrim(ptr, false, this);
    }

    public unsafe OnBrepLoop Loop(IOnCOMPONENT_INDEX loop_index)
    {
      ON_Brep* cptr = this.constNativePtr;
      ON_COMPONENT_INDEX* cptr2 = ((OnCOMPONENT_INDEX)(object)loop_index).m_cptr;
      ON_BrepLoop* ptr = Module1.ON_Brep_Loop(cptr, *cptr2);
      if (!(IntPtr.Zero != (IntPtr)ptr))
      {
        return null;
      }
      return new OnBrepLoop(ptr, false, this);
    }

    public unsafe OnBrepLoop Loop(int loop_index)
    {
      ON_BrepLoop* ptr = Module1.ON_Brep_Loop(this.constNativePtr, loop_index);
      if (!(IntPtr.Zero != (IntPtr)ptr))
      {
        return null;
      }
      return new OnBrepLoop(ptr, false, this);
    }

    public unsafe OnBrepFace Face(IOnCOMPONENT_INDEX face_index)
    {
      ON_Brep* cptr = this.constNativePtr;
      ON_COMPONENT_INDEX* cptr2 = ((OnCOMPONENT_INDEX)(object)face_index).m_cptr;
      ON_BrepFace* ptr = Module1.ON_Brep_Face(cptr, *cptr2);
      if (!(IntPtr.Zero != (IntPtr)ptr))
      {
        return null;
      }
      return new OnBrepFace(ptr, false, this);
    }

    public unsafe OnBrepFace Face(int face_index)
    {
      ON_BrepFace* ptr = Module1.ON_Brep_Face(this.constNativePtr, face_index);
      if (!(IntPtr.Zero != (IntPtr)ptr))
      {
        return null;
      }
      return new OnBrepFace(ptr, false, this);
    }

    /// <summary>
    /// The face overload passes the face's writable pointer; the argumentless overload covers the
    /// whole brep.
    /// </summary>
    public unsafe bool RemoveSlits(ref OnBrepFace F)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "RemoveSlits");
      }
      ON_BrepFace* ptr2 = F.m_ptr;
      return Module1.ON_Brep_RemoveSlits(ptr, ptr2);
    }

    public unsafe bool RemoveSlits()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "RemoveSlits");
      }
      return Module1.ON_Brep_RemoveSlits(ptr);
    }

    /// <summary>
    /// bEdges and bTrimCurves default to true; longer overloads take them from the left.
    /// </summary>
    public unsafe bool RemoveNesting(bool bExtractSingleSegments)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "RemoveNesting");
      }
      return Module1.ON_Brep_RemoveNesting(ptr, bExtractSingleSegments, true, true);
    }

    public unsafe bool RemoveNesting(bool bExtractSingleSegments, bool bEdges)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "RemoveNesting");
      }
      return Module1.ON_Brep_RemoveNesting(ptr, bExtractSingleSegments, bEdges, true);
    }

    public unsafe bool RemoveNesting(bool bExtractSingleSegments, bool bEdges, bool bTrimCurves)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "RemoveNesting");
      }
      return Module1.ON_Brep_RemoveNesting(ptr, bExtractSingleSegments, bEdges, bTrimCurves);
    }

    /// <summary>
    /// Defaults: bCloseTrimGap true and vertex_index -1.
    /// </summary>
    public unsafe bool CollapseEdge(int edge_index)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "CollapseEdge");
      }
      return Module1.ON_Brep_CollapseEdge(ptr, edge_index, true, -1);
    }

    public unsafe bool CollapseEdge(int edge_index, bool bCloseTrimGap)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "CollapseEdge");
      }
      return Module1.ON_Brep_CollapseEdge(ptr, edge_index, bCloseTrimGap, -1);
    }

    public unsafe bool CollapseEdge(int edge_index, bool bCloseTrimGap, int vertex_index)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "CollapseEdge");
      }
      return Module1.ON_Brep_CollapseEdge(ptr, edge_index, bCloseTrimGap, vertex_index);
    }

    /// <summary>
    /// Vertices are given by index; bClearTolerances passes through as bool.
    /// </summary>
    public unsafe bool ChangeVertex(int old_vi, int new_vi, bool bClearTolerances)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "ChangeVertex");
      }
      return Module1.ON_Brep_ChangeVertex(ptr, old_vi, new_vi, bClearTolerances);
    }

    public unsafe bool CloseTrimGap(ref OnBrepTrim trim0, ref OnBrepTrim trim1)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "CloseTrimGap");
      }
      ON_BrepTrim* ptr2 = trim0.m_ptr;
      ON_BrepTrim* ptr3 = trim1.m_ptr;
      return Module1.ON_Brep_CloseTrimGap(ptr, ptr2, ptr3);
    }

    /// <summary>
    /// bDeleteVertices defaults to true, and the count from native code is returned.
    /// </summary>
    public unsafe int RemoveWireEdges()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "RemoveWireEdges");
      }
      return Module1.ON_Brep_RemoveWireEdges(ptr, true);
    }

    public unsafe int RemoveWireEdges(bool bDeleteVertices)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "RemoveWireEdges");
      }
      return Module1.ON_Brep_RemoveWireEdges(ptr, bDeleteVertices);
    }

    public unsafe int RemoveWireVertices()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "RemoveWireVertices");
      }
      return Module1.ON_Brep_RemoveWireVertices(ptr);
    }

    /// <summary>
    /// Each Clear_*_user_i member requires a writable brep; Clear_edge_user_i(int) also passes the
    /// index i.
    /// </summary>
    public unsafe void Clear_vertex_user_i()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "Clear_vertex_user_i");
      }
      Module1.ON_Brep_Clear_vertex_user_i(ptr);
    }

    public unsafe void Clear_edge_user_i()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "Clear_edge_user_i");
      }
      Module1.ON_Brep_Clear_edge_user_i(ptr);
    }

    public unsafe void Clear_edge_user_i(int i)
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "Clear_edge_user_i");
      }
      Module1.ON_Brep_Clear_edge_user_i(ptr, i);
    }

    public unsafe void Clear_trim_user_i()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "Clear_trim_user_i");
      }
      Module1.ON_Brep_Clear_trim_user_i(ptr);
    }

    public unsafe void Clear_loop_user_i()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "Clear_loop_user_i");
      }
      Module1.ON_Brep_Clear_loop_user_i(ptr);
    }

    public unsafe void Clear_face_user_i()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "Clear_face_user_i");
      }
      Module1.ON_Brep_Clear_face_user_i(ptr);
    }

    public unsafe void Clear_user_i()
    {
      ON_Brep* ptr = this.m_ptr;
      if (IntPtr.Zero == (IntPtr)ptr)
      {
        throw new ConstException("OnBrep", "Clear_user_i");
      }
      Module1.ON_Brep_Clear_user_i(ptr);
    }

    /// <summary>
    /// Wraps the duplicate with handleDelete true and no owner, or returns null when native
    /// duplication yields null.
    /// </summary>
    public unsafe OnBrep Duplicate()
    {
      ON_Brep* ptr = Module1.ON_Brep_Duplicate(this.constNativePtr);
      if (!(IntPtr.Zero != (IntPtr)ptr))
      {
        return null;
      }
      return new OnBrep(ptr, true, null);
    }

    /// <summary>
    /// from must be non-null; the native cast receives from's writable pointer.
    /// </summary>
    public unsafe static OnBrep Cast(OnObject from)
    {
      // A null native result returns null. Otherwise the wrapper takes from as owner with a false
      // flag.
      ON_Brep* ptr = Module1.ON_Brep_Cast(from.m_ptr);
      if (!(IntPtr.Zero != (IntPtr)ptr))
      {
        return null;
      }
      return new OnBrep(ptr, false, from);
    }

    /// <summary>
    /// Reads from's const pointer and returns a read-only wrapper owned by from, so mutators that
    /// test m_ptr throw ConstException on it.
    /// </summary>
    public unsafe static IOnBrep ConstCast(IOnObject from)
    {
      ON_Brep* ptr = Module1.ON_Brep_ConstCast(((OnObject)(object)from).m_cptr);
      if (!(IntPtr.Zero != (IntPtr)ptr))
      {
        return null;
      }
      return new OnBrep(ptr, from);
    }

    /// <summary>
    /// Managed disposal clears this level's pointers and then runs base.Dispose(true);
    /// finalizer-path disposal skips ClearPointers and goes straight to base.Dispose(false).
    /// </summary>
    protected override void Dispose(bool disposing)
    {
      if (disposing)
      {
        try
        {
          // Zeroing the pointers first means members of this class see zero pointers rather than a
          // released object after disposal.
          this.ClearPointers();
        }
        finally
        {
          // Inside finally, so the base is disposed even if clearing throws.
          base.Dispose(true);
        }
        return;
      }
      // Reached only when disposing is false.
      base.Dispose(false);
    }

    /// <summary>
    /// Compares m_ptr with null directly, the same test the IntPtr.Zero checks above make.
    /// </summary>
    public unsafe bool SetTrimTolerance(ref OnBrepTrim trim)
    {
      if (m_ptr == null) throw new ConstException("OnBrep", "SetTrimTolerance");
      return Module1.ON_Brep_SetTrimTolerance(m_ptr, trim.m_ptr);
    }

    public unsafe bool SetTrimTolerance(ref OnBrepTrim trim, bool bLazy)
    {
      if (m_ptr == null) throw new ConstException("OnBrep", "SetTrimTolerance");
      // bLazy is passed as bool here, while the older tolerance setters convert it to 0 or 1.
      return Module1.ON_Brep_SetTrimTolerance(m_ptr, trim.m_ptr, bLazy);
    }

    public unsafe bool SetEdgeTolerance(ref OnBrepEdge edge)
    {
      if (m_ptr == null) throw new ConstException("OnBrep", "SetEdgeTolerance");
      return Module1.ON_Brep_SetEdgeTolerance(m_ptr, edge.m_ptr);
    }

    public unsafe bool SetEdgeTolerance(ref OnBrepEdge edge, bool bLazy)
    {
      if (m_ptr == null) throw new ConstException("OnBrep", "SetEdgeTolerance");
      return Module1.ON_Brep_SetEdgeTolerance(m_ptr, edge.m_ptr, bLazy);
    }

    /// <summary>
    /// Read-only query on the const pointer; the int result is returned unchanged.
    /// </summary>
    public unsafe int SolidOrientation()
    {
      return Module1.ON_Brep_SolidOrientation(constNativePtr);
    }

    /// <summary>
    /// Fills pbIsOriented through the ref parameter; the two-argument form also fills
    /// pbHasBoundary.
    /// </summary>
    public unsafe bool IsManifold(ref bool pbIsOriented)
    {
      return Module1.ON_Brep_IsManifold(constNativePtr, ref pbIsOriented);
    }

    public unsafe bool IsManifold(ref bool pbIsOriented, ref bool pbHasBoundary)
    {
      return Module1.ON_Brep_IsManifold(constNativePtr, ref pbIsOriented, ref pbHasBoundary);
    }

    /// <summary>
    /// bOkToBuildTrimPline is passed only by the four-argument overload; the native result is
    /// returned through trim_t.
    /// </summary>
    public unsafe bool GetTrimParameter(int trim_index, double edge_t, ref double trim_t)
    {
      return Module1.ON_Brep_GetTrimParameter(constNativePtr, trim_index, edge_t, ref trim_t);
    }

    public unsafe bool GetTrimParameter(int trim_index, double edge_t, ref double trim_t, bool bOkToBuildTrimPline)
    {
      return Module1.ON_Brep_GetTrimParameter(constNativePtr, trim_index, edge_t, ref trim_t, bOkToBuildTrimPline);
    }

    public unsafe bool GetEdgeParameter(int trim_index, double trim_t, ref double edge_t)
    {
      return Module1.ON_Brep_GetEdgeParameter(constNativePtr, trim_index, trim_t, ref edge_t);
    }

    /// <summary>
    /// sub_brep may be null, in which case a null target pointer is passed.
    /// </summary>
    public unsafe OnBrep SubBrep(int[] sub_fi, OnBrep sub_brep)
    {
      ON_Brep* p = Module1.ON_Brep_SubBrep(constNativePtr, sub_fi, sub_brep == null ? null : sub_brep.m_ptr);
      // If the native call returns sub_brep's own pointer, the existing wrapper is returned
      // instead of a second wrapper with handleDelete true over the same brep. Any other non-null
      // result gets a new wrapper, and null stays null.
      return p == null ? null : sub_brep != null && p == sub_brep.m_ptr ? sub_brep : new OnBrep(p, true, null);
    }

    /// <summary>
    /// The face_index array goes to native code as is; the result gets handleDelete true and no
    /// owner, or null is returned.
    /// </summary>
    public unsafe OnBrep DuplicateFaces(int[] face_index, bool bDuplicateMeshes)
    {
      ON_Brep* p = Module1.ON_Brep_DuplicateFaces(constNativePtr, face_index, bDuplicateMeshes);
      return p == null ? null : new OnBrep(p, true, null);
    }

    /// <summary>
    /// prev_endi receives the native value through ref; the two-argument overload passes 0 instead.
    /// </summary>
    public unsafe int PrevEdge(int current_edge_index, int endi, ref int prev_endi)
    {
      return Module1.ON_Brep_PrevEdge(constNativePtr, current_edge_index, endi, ref prev_endi);
    }

    public unsafe int NextEdge(int current_edge_index, int endi, ref int next_endi)
    {
      return Module1.ON_Brep_NextEdge(constNativePtr, current_edge_index, endi, ref next_endi);
    }
  }
}
