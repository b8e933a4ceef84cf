/*
 * Wraps a native openNURBS ON_BinaryArchive in a managed object and forwards each call through
 * UnsafeNativeMethods. The object keeps two pointers to the same archive: a const one used by
 * queries such as ReadMode, Archive3dmVersion and CurrentPosition, and a mutable one that every
 * read, write, table, chunk and setting method needs. Those methods throw ConstException when the
 * mutable pointer is null, so wrappers built by the const constructor, or by WrapNativePointer
 * with isConst true, allow only queries. Write methods cast each interface argument to its
 * concrete wrapper and pass that object's const pointer, while read methods pass the ref
 * argument's mutable pointer as the destination. Table and chunk methods are meant to be called as
 * Begin, item writes, End, though nothing here enforces that order. Disposal deletes the native
 * archive only when this wrapper owns it, then clears both pointers.
 */
#pragma warning disable 1591

using System;
using System.Runtime.InteropServices;
using System.ComponentModel;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Provides a High level access to openNURBS binary archive wrapper primitives
  /// </summary>
  public unsafe partial class OnBinaryArchive : IOnBinaryArchive, IDisposable
  {
    #region members
    /// <summary>
    /// Mutable pointer to the native archive. Every method that reads, writes or changes archive
    /// state checks it first and throws ConstException when it is null, so a null here is exactly
    /// what makes a wrapper query-only. ReleaseUnmanagedResources also tests this pointer, not
    /// m_cptr, before deleting.
    /// </summary>
    internal ON_BinaryArchive* m_ptr; // ON_BinaryArchive* m_ptr
    /// <summary>
    /// Pointer used for queries that leave the archive unchanged. Every constructor that receives a
    /// pointer sets it, including the const one, so InternalPointer and the query methods still
    /// work on a query-only wrapper. Query methods perform no null check on it.
    /// </summary>
    internal ON_BinaryArchive* m_cptr; // const ON_BinaryArchive* m_cptr
    /// <summary>
    /// Holding this reference keeps the owner reachable by the garbage collector for as long as
    /// this wrapper is reachable. The owner therefore cannot be collected while the wrapper is
    /// still in use.
    /// </summary>
    internal object m_pOwnerObject;
    /// <summary>
    /// When true, releasing this wrapper calls ON_BinaryArchive_Delete on m_ptr. It is false for
    /// const wrappers and, by field default, after the ValueType constructor.
    /// ReleaseUnmanagedResources clears it after releasing, so this wrapper deletes the native
    /// archive at most once.
    /// </summary>
    internal bool m_bDoDelete;
    #endregion

    #region constructors/destructors
    /// <summary>
    /// Leaves both pointers null, the delete flag at its default false and no owner. The wrapper
    /// can do nothing useful until SetNativePointers or SetPointers attaches an archive. The
    /// ValueType argument only selects this overload and is never read.
    /// </summary>
    protected OnBinaryArchive(ValueType s)
    {
      // This constructor should never collide with user defined constructors. 
      // Used internally by the marshel mechnism only.
      m_ptr = null;
      // With both pointers null, SetNativePointers will accept a pointer later. Any mutating call
      // made before that throws ConstException.
      m_cptr = null;
    }
    // const version
    internal OnBinaryArchive(ON_BinaryArchive* ptr, object owner)
    {
      // Only m_cptr receives the pointer and m_ptr stays null, so every mutating method throws
      // while queries still work. The delete flag is forced false. Deletion also requires a
      // non-null m_ptr, so even a later SetDoDeleteFlag(true) cannot make this wrapper delete the
      // archive.
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }
    internal OnBinaryArchive(ON_BinaryArchive* ptr, bool handleDelete)
    {
      // Full-access wrapper with no owner. Both pointers name the same archive, and handleDelete
      // decides whether disposal deletes it. Passing true hands ownership of the native object to
      // this wrapper.
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }
    internal OnBinaryArchive(ON_BinaryArchive* ptr, bool handleDelete, object owner)
    {
      // Same as the two-argument form, but it also stores owner so the owner stays reachable while
      // this wrapper is. WrapNativePointer uses this overload when isConst is false.
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }
    /// <summary>
    /// Clears only the delete flag and leaves both pointers in place. The wrapper keeps full
    /// access, but later disposal will not delete the native archive. Because the method is
    /// virtual, a derived class can add to what giving up ownership does.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }
    /// <summary>
    /// Overwrites both pointers unconditionally, with no null check and without touching the delete
    /// flag. Passing null for ptr with a valid cptr turns the wrapper query-only. If the delete
    /// flag is still set, disposal will delete whatever ptr now holds rather than the previous
    /// pointer.
    /// </summary>
    internal void SetPointers(ON_BinaryArchive* cptr, ON_BinaryArchive* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }
    /// <summary>
    /// Setting this to true makes disposal delete m_ptr. It has no effect on a wrapper whose m_ptr
    /// is still null at disposal, because ReleaseUnmanagedResources checks that pointer first.
    /// </summary>
    protected void SetDoDeleteFlag(bool on)
    {
      m_bDoDelete = on;
    }
    /// <summary>
    /// Attaches a native pointer only once. It succeeds only when both pointers are still null and
    /// ptr is non-zero; otherwise it returns false and leaves the existing pointers untouched. For
    /// example, after the ValueType constructor, SetNativePointers(p, true) sets only m_cptr and
    /// returns true, and any second call returns false because m_cptr is no longer null.
    /// </summary>
    protected bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if (m_cptr == null && m_ptr == null && ptr!=IntPtr.Zero)
      {
        m_cptr = (ON_BinaryArchive*)ptr;
        // With bConstOnly false, both pointers name the same archive and the wrapper gets full
        // access. The delete flag is not changed here, so ownership has to be granted separately
        // through SetDoDeleteFlag.
        if( !bConstOnly )
          m_ptr = (ON_BinaryArchive*)ptr;
        return true;
      }
      return false;
    }
    /// <summary>
    /// Sets an internal variable in order to keep a reference on another C# object.
    /// This helps .NET to control freeing unused C# object making this object to remain
    /// in memory.  Whenever setting a new value to SetOwnerReference, .NET object referenced
    /// previously will be released automatically.
    /// </summary>
    /// <remarks>When creating RhinoCommon object that doesn't have empty constructor, 
    /// always a C#-OwnerObject should be passed.  Managing Owner references means keeping native
    /// memory with native owner object so when .NET collects the owner, it also releases
    /// native memory
    /// 
    /// If you notive serious memory leaks on .NET use SetOwnerReference everywhere, if memory leak
    /// goes away, then report the bug - otherwise, some C#-NativeC++ object can be stuck forever
    /// because of cyclic references
    /// </remarks>
    /// <param name="owner">.NET object owning the current instance and that this object is referencing</param>
    protected void SetOwnerReference(object owner)
    {
      // Passing null drops the current owner reference, so no other object is kept reachable on
      // this wrapper's behalf.
      m_pOwnerObject = owner;
    }
    #endregion

    #region properties

    /// <summary>
    /// Exposes the const pointer as an IntPtr. It is non-zero even for query-only wrappers and
    /// becomes IntPtr.Zero once ReleaseUnmanagedResources has cleared m_cptr.
    /// </summary>
    public IntPtr InternalPointer
    {
      get { return (IntPtr)m_cptr; }
    }

    /// <summary>
    /// A zero pointer yields null, not a wrapper. When isConst is true, doDelete is
    /// ignored: the result holds the owner, never deletes, and allows only queries.
    /// </summary>
    public static OnBinaryArchive WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
        return null;
      // Example: WrapNativePointer(p, false, true, o) takes the else branch and yields a
      // full-access wrapper that deletes p on disposal and keeps o reachable. WrapNativePointer(p,
      // true, true, o) yields a query-only wrapper that never deletes p.
      if (isConst)
        return new OnBinaryArchive((ON_BinaryArchive*)ptr, owner);
      else
        return new OnBinaryArchive((ON_BinaryArchive*)ptr, doDelete, owner);
    }

    /// <summary>
    /// Same selection as the four-argument overload, but the result stores no owner. A zero pointer
    /// again yields null, so callers must test the result before use.
    /// </summary>
    public static OnBinaryArchive WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnBinaryArchive((ON_BinaryArchive*)ptr, null);
      else
        return new OnBinaryArchive((ON_BinaryArchive*)ptr, doDelete, null);
    }
    #endregion

    #region methods

    /// <summary>
    /// Queries go through m_cptr with no ConstException check, so they work on query-only wrappers.
    /// After disposal they pass a null pointer to the native call.
    /// </summary>
    public bool ReadMode()
    {
      return UnsafeNativeMethods.ON_BinaryArchive_ReadMode(m_cptr);
    }

    /// <summary>
    /// Counterpart of ReadMode, also a query on m_cptr that returns the native bool unchanged.
    /// </summary>
    public bool WriteMode()
    {
      return UnsafeNativeMethods.ON_BinaryArchive_WriteMode(m_cptr);
    }

    public OnEnumerations.endian Endian()
    {
      // The native integer is cast straight to OnEnumerations.endian. C# does not range-check enum
      // casts, so an unexpected value yields an enum value with no named member rather than an
      // exception.
      return (OnEnumerations.endian) UnsafeNativeMethods.ON_BinaryArchive_Endian(m_cptr);
    }

    public int BadCRCCount()
    {
      // Returns the native count unchanged. Being a query, it works on query-only wrappers, unlike
      // EnableCRCCalculation below.
      return UnsafeNativeMethods.ON_BinaryArchive_BadCRCCount(m_cptr);
    }

    public bool EnableCRCCalculation(bool enable)
    {
      // Copying the field into a local means the null check and the native call see the same
      // pointer value. Most mutating methods below repeat this pattern.
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EnableCRCCalculation");
      // Changing whether CRCs are calculated alters archive state, which is why this needs the
      // mutable pointer even though it writes no data. The native result is returned as is.
      return UnsafeNativeMethods.ON_BinaryArchive_EnableCRCCalculation(ptr, enable);
    }

    /// <summary>
    /// Only the raw address and byte count are forwarded, so no managed array is pinned here. The
    /// caller must keep inbuffer valid for sizeof_inbuffer bytes until the call returns.
    /// </summary>
    public bool WriteCompressedBuffer(uint sizeof_inbuffer, IntPtr inbuffer)
    {
      if( null == m_ptr )
        throw new ConstException("OnBinaryArchive","WriteCompressedBuffer");
      return UnsafeNativeMethods.ON_BinaryArchive_WriteCompressedBuffer(m_ptr, sizeof_inbuffer, inbuffer);
    }

    /// <summary>
    /// The ref argument is never reassigned. Only its m_ptr is taken and passed as the destination,
    /// so the caller's existing OnColor object receives the result. Reads need m_ptr too and throw
    /// ConstException on a query-only wrapper.
    /// </summary>
    public bool ReadColor(ref OnColor c)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadColor");
      // A null c throws NullReferenceException here, when its m_ptr is read, before any native
      // call.
      var pC = c.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadColor(ptr, pC);
    }

    /// <summary>
    /// The three ReadPoint overloads differ only in wrapper type. Each passes that wrapper's m_ptr
    /// to ON_BinaryArchive_ReadPoint, and overload resolution on the pointer type picks the native
    /// entry at compile time.
    /// </summary>
    public bool ReadPoint(ref On4dPoint pt)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadPoint");
      var pPoint = pt.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadPoint(ptr, pPoint);
    }

    public bool ReadPoint(ref On3dPoint pt)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadPoint");
      var pPoint = pt.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadPoint(ptr, pPoint);
    }

    public bool ReadPoint(ref On2dPoint pt)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadPoint");
      var pPoint = pt.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadPoint(ptr, pPoint);
    }

    /// <summary>
    /// Same pattern as ReadPoint. The 3d and 2d overloads call one native method name and are told
    /// apart by the pointer type of v.m_ptr.
    /// </summary>
    public bool ReadVector(ref On3dVector v)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadVector");
      var pVector = v.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadVector(ptr, pVector);
    }

    public bool ReadVector(ref On2dVector v)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadVector");
      var pVector = v.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadVector(ptr, pVector);
    }

    /// <summary>
    /// Like the other single-value reads, this returns the native success flag unchanged; a false
    /// result leaves bbox as the native side left it.
    /// </summary>
    public bool ReadBoundingBox(ref OnBoundingBox bbox)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadBoundingBox");
      var pBBox = bbox.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadBoundingBox(ptr, pBBox);
    }

    /// <summary>
    /// The transform is read into the object behind xf.m_ptr, and the ref itself is not replaced.
    /// </summary>
    public bool ReadXform(ref OnXform xf)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadXform");
      var pX = xf.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadXform(ptr, pX);
    }

    public bool ReadPlaneEquation(ref OnPlaneEquation eq)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadPlaneEquation");
      var pP = eq.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadPlaneEquation(ptr, pP);
    }

    /// <summary>
    /// OnPlane and OnPlaneEquation use separate native entries, so choose the wrapper that matches
    /// what was written.
    /// </summary>
    public bool ReadPlane(ref OnPlane plane)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadPlane");
      var pP = plane.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadPlane(ptr, pP);
    }

    public bool ReadLine(ref OnLine line)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadLine");
      var pL = line.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadLine(ptr, pL);
    }

    /// <summary>
    /// Arc and circle reads follow the same destination-pointer pattern; a null argument fails on
    /// its m_ptr access before the native call.
    /// </summary>
    public bool ReadArc(ref OnArc arc)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArc");
      var pA = arc.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArc(ptr, pA);
    }

    public bool ReadCircle(ref OnCircle circle)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadCircle");
      var pC = circle.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadCircle(ptr, pC);
    }

    public bool ReadInterval(ref OnInterval ival)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadInterval");
      var pInterval = ival.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadInterval(ptr, pInterval);
    }

    public bool ReadDisplayMaterialRef(ref OnDisplayMaterialRef mref)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadDisplayMaterialRef");
      var pDispMatRef = mref.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadDisplayMaterialRef(ptr, pDispMatRef);
    }

    public bool ReadLinetypeSegment(ref OnLinetypeSegment ltseg)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadLinetypeSegment");
      var pLtSeg = ltseg.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadLinetypeSegment(ptr, pLtSeg);
    }

    /// <summary>
    /// The component index is read into ci's mutable pointer. As with every read, a query-only
    /// archive wrapper throws before touching ci.
    /// </summary>
    public bool ReadComponentIndex(ref OnCOMPONENT_INDEX ci)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadComponentIndex");
      var pC = ci.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadComponentIndex(ptr, pC);
    }

    /// <summary>
    /// Each ReadArray overload picks its native entry by the array wrapper type; for example, an
    /// ArrayOnObjRef goes to ON_BinaryArchive_ReadArray_ObjRef. The array is passed by its m_ptr,
    /// so the caller's existing array instance receives the elements.
    /// </summary>
    public bool ReadArray(ref ArrayOnObjRef arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArray");
      var pArray = arr.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArray_ObjRef(ptr, pArray);
    }

    public bool ReadArray(ref ArrayOnMappingRef arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArray");
      var pObj = arr.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArray_MappingRef(ptr, pObj);
    }

    public bool ReadArray(ref ArrayOnMaterialRef arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArray");
      var pObj = arr.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArray_MaterialRef(ptr, pObj);
    }

    public bool ReadArray(ref ArrayOnMappingChannel arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArray");
      var pObj = arr.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArray_MappingChannel(ptr, pObj);
    }

    public bool ReadArray(ref ArrayOnLinetypeSegment arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArray");
      var pObj = arr.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArray_LinetypeSegment(ptr, pObj);
    }

    public bool ReadArray(ref ArrayOnSurfaceCurvature arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArray");
      var pObj = arr.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArray_SurfaceCurvature(ptr, pObj);
    }

    public bool ReadArray(ref ArrayOnUuidIndex arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArray");
      var pObj = arr.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArray_UuidIndex(ptr, pObj);
    }

    /// <summary>
    /// The f-named and d-named array overloads route to distinct native entries (_3fVector versus
    /// _3dVector and so on), so the wrapper type alone decides which native entry runs.
    /// </summary>
    public bool ReadArray(ref ArrayOn3fVector arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArray");
      var pObj = arr.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArray_3fVector(ptr, pObj);
    }

    public bool ReadArray(ref ArrayOn2fVector arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArray");
      var pObj = arr.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArray_2fVector(ptr, pObj);
    }

    public bool ReadArray(ref ArrayOn4fPoint arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArray");
      var pObj = arr.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArray_4fPoint(ptr, pObj);
    }

    public bool ReadArray(ref ArrayOn3fPoint arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArray");
      var pObj = arr.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArray_3fPoint(ptr, pObj);
    }

    public bool ReadArray(ref ArrayOn2fPoint arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArray");
      var pObj = arr.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArray_2fPoint(ptr, pObj);
    }

    public bool ReadArray(ref ArrayOnXform arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArray");
      var pObj = arr.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArray_Xform(ptr, pObj);
    }

    public bool ReadArray(ref ArrayOn3dVector arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArray");
      var pObj = arr.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArray_3dVector(ptr, pObj);
    }

    public bool ReadArray(ref ArrayOn2dVector arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArray");
      var pObj = arr.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArray_2dVector(ptr, pObj);
    }

    public bool ReadArray(ref ArrayOn4dPoint arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArray");
      var pObj = arr.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArray_4dPoint(ptr, pObj);
    }

    public bool ReadArray(ref ArrayOn3dPoint arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArray");
      var pObj = arr.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArray_3dPoint(ptr, pObj);
    }

    public bool ReadArray(ref ArrayOn2dPoint arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArray");
      var pObj = arr.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArray_2dPoint(ptr, pObj);
    }

    /// <summary>
    /// Last of the ReadArray overloads. Like the others, it returns the native flag and never
    /// reassigns arr.
    /// </summary>
    public bool ReadArray(ref ArrayOnColor arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadArray");
      var pObj = arr.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadArray_Color(ptr, pObj);
    }

    /// <summary>
    /// Each scalar write needs m_ptr and returns the native success flag. The overloads below map
    /// each C# integer type to its own native entry, so signedness is preserved; for example,
    /// WriteShort(short) calls _s and WriteShort(ushort) calls _u.
    /// </summary>
    public bool WriteBool(bool b)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteBool");
      return UnsafeNativeMethods.ON_BinaryArchive_WriteBool(ptr, b);
    }

    /// <summary>
    /// The byte overload goes to the unsigned-char native entry (_uc) and the sbyte overload to the
    /// signed one (_c). The value is passed through unchanged.
    /// </summary>
    public bool WriteChar([MarshalAs(UnmanagedType.U1)] byte c)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteChar");
      return UnsafeNativeMethods.ON_BinaryArchive_WriteChar_uc(ptr, c);
    }

    public bool WriteChar(sbyte c)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteChar");
      return UnsafeNativeMethods.ON_BinaryArchive_WriteChar_c(ptr, c);
    }

    public bool WriteShort(ushort s)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteShort");
      return UnsafeNativeMethods.ON_BinaryArchive_WriteShort_u(ptr, s);
    }

    public bool WriteShort(short s)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteShort");
      return UnsafeNativeMethods.ON_BinaryArchive_WriteShort_s(ptr, s);
    }

    public bool WriteInt(uint i)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteInt");
      return UnsafeNativeMethods.ON_BinaryArchive_WriteInt_u(ptr, i);
    }

    public bool WriteInt(int i)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteInt");
      return UnsafeNativeMethods.ON_BinaryArchive_WriteInt_i(ptr, i);
    }

    /// <summary>
    /// Despite the name, both WriteLong overloads take 32-bit C# values, uint and int, and hand
    /// them unchanged to the _u and _i native entries.
    /// </summary>
    public bool WriteLong(uint l)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteLong");
      return UnsafeNativeMethods.ON_BinaryArchive_WriteLong_u(ptr, l);
    }

    public bool WriteLong(int l)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteLong");
      return UnsafeNativeMethods.ON_BinaryArchive_WriteLong_i(ptr, l);
    }

    /// <summary>
    /// WriteSize and WriteBigSize both accept a 32-bit uint here, and each passes it unchanged to
    /// its own native entry.
    /// </summary>
    public bool WriteSize(uint sz)
    {
      var ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnBinaryArchive", "WriteSize");
      return UnsafeNativeMethods.ON_BinaryArchive_WriteSize_u(ptr, sz);
    }

    public bool WriteBigSize(uint sz)
    {
      var ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnBinaryArchive", "WriteBigSize");
      return UnsafeNativeMethods.ON_BinaryArchive_WriteBigSize_u(ptr, sz);
    }

    /// <summary>
    /// Takes a 64-bit long and passes it to the _64 native entry, so the full 64-bit value reaches
    /// native code.
    /// </summary>
    public bool WriteBigTime(long t)
    {
      var ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnBinaryArchive", "WriteBigTime");
      return UnsafeNativeMethods.ON_BinaryArchive_WriteBigTime_64(ptr, t);
    }

    /// <summary>
    /// Float and double writes have separate native entries, so the C# type of the argument chooses
    /// the stored width.
    /// </summary>
    public bool WriteFloat(float f)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteFloat");
      return UnsafeNativeMethods.ON_BinaryArchive_WriteFloat(ptr, f);
    }

    public bool WriteDouble(double d)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteDouble");
      return UnsafeNativeMethods.ON_BinaryArchive_WriteDouble(ptr, d);
    }

    /// <summary>
    /// Write methods accept the interface type and cast it to the concrete wrapper to reach its
    /// const pointer. Any other IOnColor implementation throws InvalidCastException, and null
    /// throws NullReferenceException when m_cptr is read. Only a const pointer is needed because
    /// writing leaves the source object unchanged.
    /// </summary>
    public bool WriteColor(IOnColor c)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteColor");
      var pC = ((OnColor)c).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteColor(ptr, pC);
    }

    public bool WritePoint(IOn4dPoint pt)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WritePoint");
      var pPoint = ((On4dPoint)pt).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WritePoint(ptr, pPoint);
    }

    public bool WritePoint(IOn3dPoint pt)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WritePoint");
      // On3dPoint exposes its pointer through constPointer rather than m_cptr. The cast rules are
      // the same as for the 4d and 2d overloads.
      var pPoint = ((On3dPoint)pt).constPointer;
      return UnsafeNativeMethods.ON_BinaryArchive_WritePoint(ptr, pPoint);
    }

    public bool WritePoint(IOn2dPoint pt)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WritePoint");
      var pPoint = ((On2dPoint)pt).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WritePoint(ptr, pPoint);
    }

    /// <summary>
    /// The vector writes mirror ReadVector: one native method name, with the 3d or 2d overload
    /// selected by the pointer type taken from the cast wrapper.
    /// </summary>
    public bool WriteVector(IOn3dVector v)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteVector");
      var pVector = ((On3dVector)v).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteVector(ptr, pVector);
    }

    public bool WriteVector(IOn2dVector v)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteVector");
      var pVector = ((On2dVector)v).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteVector(ptr, pVector);
    }

    /// <summary>
    /// The bounding box is passed by its const pointer. The cast requires an OnBoundingBox or a
    /// derived class.
    /// </summary>
    public bool WriteBoundingBox(IOnBoundingBox bbox)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteBoundingBox");
      var pBBox = ((OnBoundingBox)bbox).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteBoundingBox(ptr, pBBox);
    }

    public bool WriteXform(IOnXform xf)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteXform");
      var pX = ((OnXform)xf).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteXform(ptr, pX);
    }

    public bool WritePlaneEquation(IOnPlaneEquation eq)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WritePlaneEquation");
      var pP = ((OnPlaneEquation)eq).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WritePlaneEquation(ptr, pP);
    }

    public bool WritePlane(IOnPlane plane)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WritePlane");
      var pP = ((OnPlane)plane).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WritePlane(ptr, pP);
    }

    /// <summary>
    /// Line, arc and circle writes all cast the interface to the concrete class and pass m_cptr,
    /// returning the native flag unchanged.
    /// </summary>
    public bool WriteLine(IOnLine line)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteLine");
      var pL = ((OnLine)line).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteLine(ptr, pL);
    }

    public bool WriteArc(IOnArc arc)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArc");
      var pA = ((OnArc)arc).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArc(ptr, pA);
    }

    public bool WriteCircle(IOnCircle circle)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteCircle");
      var pC = ((OnCircle)circle).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteCircle(ptr, pC);
    }

    public bool WriteInterval(IOnInterval ival)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteInterval");
      var pInterval = ((OnInterval)ival).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteInterval(ptr, pInterval);
    }

    public bool WriteDisplayMaterialRef(IOnDisplayMaterialRef mref)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteDisplayMaterialRef");
      var pDispMatRef = ((OnDisplayMaterialRef)mref).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteDisplayMaterialRef(ptr, pDispMatRef);
    }

    public bool WriteLinetypeSegment(IOnLinetypeSegment ltseg)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteLinetypeSegment");
      var pLtSeg = ((OnLinetypeSegment)ltseg).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteLinetypeSegment(ptr, pLtSeg);
    }

    /// <summary>
    /// Counterpart of ReadComponentIndex. The interface must be backed by OnCOMPONENT_INDEX for the
    /// cast to succeed.
    /// </summary>
    public bool WriteComponentIndex(IOnCOMPONENT_INDEX ci)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteComponentIndex");
      var pC = ((OnCOMPONENT_INDEX)ci).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteComponentIndex(ptr, pC);
    }

    /// <summary>
    /// Write counterparts of the ReadArray overloads. Each dispatches on the array wrapper type to
    /// the matching native entry and passes the array's const pointer.
    /// </summary>
    public bool WriteArray(IArrayOnObjRef arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArray");
      var pArray = ((ArrayOnObjRef)arr).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArray_ObjRef(ptr, pArray);
    }

    public bool WriteArray(IArrayOnMappingRef arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArray");
      var pObj = ((ArrayOnMappingRef)arr).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArray_MappingRef(ptr, pObj);
    }

    public bool WriteArray(IArrayOnMaterialRef arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArray");
      var pObj = ((ArrayOnMaterialRef)arr).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArray_MaterialRef(ptr, pObj);
    }

    public bool WriteArray(IArrayOnMappingChannel arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArray");
      var pObj = ((ArrayOnMappingChannel)arr).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArray_MappingChannel(ptr, pObj);
    }

    public bool WriteArray(IArrayOnLinetypeSegment arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArray");
      // ArrayOnLinetypeSegment is read through ConstPointer instead of m_cptr; ArrayOnXform below
      // does the same.
      var pObj = ((ArrayOnLinetypeSegment)arr).ConstPointer;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArray_LinetypeSegment(ptr, pObj);
    }

    public bool WriteArray(IArrayOnSurfaceCurvature arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArray");
      var pObj = ((ArrayOnSurfaceCurvature)arr).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArray_SurfaceCurvature(ptr, pObj);
    }

    public bool WriteArray(IArrayOnUuidIndex arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArray");
      var pObj = ((ArrayOnUuidIndex)arr).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArray_UuidIndex(ptr, pObj);
    }

    public bool WriteArray(IArrayOnXform arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArray");
      var pObj = ((ArrayOnXform)arr).ConstPointer;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArray_Xform(ptr, pObj);
    }

    public bool WriteArray(IArrayOn3fVector arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArray");
      var pObj = ((ArrayOn3fVector)arr).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArray_3fVector(ptr, pObj);
    }

    public bool WriteArray(IArrayOn2fVector arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArray");
      var pObj = ((ArrayOn2fVector)arr).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArray_2fVector(ptr, pObj);
    }

    public bool WriteArray(IArrayOn4fPoint arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArray");
      var pObj = ((ArrayOn4fPoint)arr).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArray_4fPoint(ptr, pObj);
    }

    public bool WriteArray(IArrayOn3fPoint arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArray");
      var pObj = ((ArrayOn3fPoint)arr).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArray_3fPoint(ptr, pObj);
    }

    public bool WriteArray(IArrayOn2fPoint arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArray");
      var pObj = ((ArrayOn2fPoint)arr).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArray_2fPoint(ptr, pObj);
    }

    public bool WriteArray(IArrayOn3dVector arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArray");
      var pObj = ((ArrayOn3dVector)arr).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArray_3dVector(ptr, pObj);
    }

    public bool WriteArray(IArrayOn2dVector arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArray");
      var pObj = ((ArrayOn2dVector)arr).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArray_2dVector(ptr, pObj);
    }

    public bool WriteArray(IArrayOn4dPoint arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArray");
      var pObj = ((ArrayOn4dPoint)arr).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArray_4dPoint(ptr, pObj);
    }

    public bool WriteArray(IArrayOn3dPoint arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArray");
      var pObj = ((ArrayOn3dPoint)arr).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArray_3dPoint(ptr, pObj);
    }

    public bool WriteArray(IArrayOn2dPoint arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArray");
      var pObj = ((ArrayOn2dPoint)arr).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArray_2dPoint(ptr, pObj);
    }

    public bool WriteArray(IArrayOnColor arr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteArray");
      var pObj = ((ArrayOnColor)arr).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteArray_Color(ptr, pObj);
    }
    /// <summary>
    /// Unlike the other reads, this returns an int: the native result passed through unchanged,
    /// which callers must interpret rather than treat as a bool. The object is passed by its m_ptr
    /// and the ref is never reassigned.
    /// </summary>
    public int ReadObject(ref OnObject @object)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","ReadObject");
      var pObject = @object.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_ReadObject(ptr, pObject);
    }

    /// <summary>
    /// Writes a whole object by its const pointer. The cast means the interface must be implemented
    /// by OnObject or a class derived from it.
    /// </summary>
    public bool WriteObject(IOnObject @object)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","WriteObject");
      var pObject = ((OnObject)@object).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_WriteObject(ptr, pObject);
    }

    /// <summary>
    /// The parameterless overload always passes 1, so it behaves like
    /// EnableSave3dmRenderMeshes(true).
    /// </summary>
    public bool EnableSave3dmRenderMeshes()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EnableSave3dmRenderMeshes");
      return UnsafeNativeMethods.ON_BinaryArchive_EnableSave3dmRenderMeshes(ptr, 1/*enable*/);
    }

    public bool EnableSave3dmRenderMeshes(bool enable)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EnableSave3dmRenderMeshes");
      // The native entry takes an int, so the bool becomes exactly 1 or 0.
      int iEnable = enable ? 1 : 0;
      return UnsafeNativeMethods.ON_BinaryArchive_EnableSave3dmRenderMeshes(ptr, iEnable);
    }

    /// <summary>
    /// Reads the setting back through m_cptr, so it works on query-only wrappers, while the Enable
    /// methods do not.
    /// </summary>
    public bool Save3dmRenderMeshes()
    {
      return UnsafeNativeMethods.ON_BinaryArchive_Save3dmRenderMeshes(m_cptr);
    }

    /// <summary>
    /// Analysis-mesh saving follows the same three-method pattern as render meshes: enable with an
    /// implied 1, enable with a bool, and a const query.
    /// </summary>
    public bool EnableSave3dmAnalysisMeshes()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EnableSave3dmAnalysisMeshes");
      return UnsafeNativeMethods.ON_BinaryArchive_EnableSave3dmAnalysisMeshes(ptr, 1/*enable*/);
    }

    public bool EnableSave3dmAnalysisMeshes(bool enable)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EnableSave3dmAnalysisMeshes");
      int iEnable = enable ? 1 : 0;
      return UnsafeNativeMethods.ON_BinaryArchive_EnableSave3dmAnalysisMeshes(ptr, iEnable);
    }

    /// <summary>
    /// Query counterpart through m_cptr, with no ConstException check.
    /// </summary>
    public bool Save3dmAnalysisMeshes()
    {
      return UnsafeNativeMethods.ON_BinaryArchive_Save3dmAnalysisMeshes(m_cptr);
    }

    /// <summary>
    /// User-data saving uses the same pattern, with the parameterless overload passing 1.
    /// </summary>
    public bool EnableSaveUserData()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EnableSaveUserData");
      return UnsafeNativeMethods.ON_BinaryArchive_EnableSaveUserData(ptr, 1/*enable*/);
    }

    public bool EnableSaveUserData(bool enable)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EnableSaveUserData");
      int iEnable = enable ? 1 : 0;
      return UnsafeNativeMethods.ON_BinaryArchive_EnableSaveUserData(ptr, iEnable);
    }

    /// <summary>
    /// Const query of the user-data setting, usable on query-only wrappers.
    /// </summary>
    public bool SaveUserData()
    {
      return UnsafeNativeMethods.ON_BinaryArchive_SaveUserData(m_cptr);
    }

    /// <summary>
    /// On3dmProperties is written by its const pointer; Read3dmProperties below reads into the ref
    /// argument's m_ptr instead.
    /// </summary>
    public bool Write3dmProperties(IOn3dmProperties properties)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Write3dmProperties");
      var pProperties = ((On3dmProperties)properties).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Write3dmProperties(ptr, pProperties);
    }

    public bool Read3dmProperties(ref On3dmProperties properties)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Read3dmProperties");
      var pProperties = properties.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Read3dmProperties(ptr, pProperties);
    }

    public bool Write3dmSettings(IOn3dmSettings settings)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Write3dmSettings");
      // On3dmSettings exposes its const pointer as constPtr, not m_cptr.
      var pSettings = ((On3dmSettings)settings).constPtr;
      return UnsafeNativeMethods.ON_BinaryArchive_Write3dmSettings(ptr, pSettings);
    }

    public bool Read3dmSettings(ref On3dmSettings settings)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Read3dmSettings");
      var pSettings = settings.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Read3dmSettings(ptr, pSettings);
    }

    /// <summary>
    /// Table writes are meant to follow Begin, any number of item writes, then End. This wrapper
    /// forwards each call and its result without checking the order, so only the native return
    /// value reports a misplaced call.
    /// </summary>
    public bool BeginWrite3dmBitmapTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginWrite3dmBitmapTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginWrite3dmBitmapTable(ptr);
    }

    public bool Write3dmBitmap(IOnBitmap bmp)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Write3dmBitmap");
      // OnBitmap exposes its const pointer as ConstNativePointer.
      var pBitmap = ((OnBitmap)bmp).ConstNativePointer;
      return UnsafeNativeMethods.ON_BinaryArchive_Write3dmBitmap(ptr, pBitmap);
    }

    public bool EndWrite3dmBitmapTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndWrite3dmBitmapTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndWrite3dmBitmapTable(ptr);
    }

    /// <summary>
    /// Reading a table is bracketed by Begin and End calls. Only the brackets are forwarded here,
    /// and each returns the native result.
    /// </summary>
    public bool BeginRead3dmBitmapTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginRead3dmBitmapTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginRead3dmBitmapTable(ptr);
    }

    public bool EndRead3dmBitmapTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndRead3dmBitmapTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndRead3dmBitmapTable(ptr);
    }

    /// <summary>
    /// Texture-mapping table: Begin, Write3dmTextureMapping per item, End, all through m_ptr.
    /// </summary>
    public bool BeginWrite3dmTextureMappingTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginWrite3dmTextureMappingTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginWrite3dmTextureMappingTable(ptr);
    }

    public bool Write3dmTextureMapping(IOnTextureMapping mapping)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Write3dmTextureMapping");
      var pMapping = ((OnTextureMapping)mapping).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Write3dmTextureMapping(ptr, pMapping);
    }

    public bool EndWrite3dmTextureMappingTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndWrite3dmTextureMappingTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndWrite3dmTextureMappingTable(ptr);
    }

    public bool BeginRead3dmTextureMappingTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginRead3dmTextureMappingTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginRead3dmTextureMappingTable(ptr);
    }

    public bool EndRead3dmTextureMappingTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndRead3dmTextureMappingTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndRead3dmTextureMappingTable(ptr);
    }

    /// <summary>
    /// Material table follows the same Begin, item, End sequence; each item is cast to OnMaterial
    /// for its const pointer.
    /// </summary>
    public bool BeginWrite3dmMaterialTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginWrite3dmMaterialTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginWrite3dmMaterialTable(ptr);
    }

    public bool Write3dmMaterial(IOnMaterial material)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Write3dmMaterial");
      var pMaterial = ((OnMaterial)material).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Write3dmMaterial(ptr, pMaterial);
    }

    public bool EndWrite3dmMaterialTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndWrite3dmMaterialTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndWrite3dmMaterialTable(ptr);
    }

    public bool BeginRead3dmMaterialTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginRead3dmMaterialTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginRead3dmMaterialTable(ptr);
    }

    public bool EndRead3dmMaterialTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndRead3dmMaterialTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndRead3dmMaterialTable(ptr);
    }

    /// <summary>
    /// Linetype table, same sequence; items are cast to OnLinetype.
    /// </summary>
    public bool BeginWrite3dmLinetypeTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginWrite3dmLinetypeTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginWrite3dmLinetypeTable(ptr);
    }

    public bool Write3dmLinetype(IOnLinetype linetype)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Write3dmLinetype");
      var pLinetype = ((OnLinetype)linetype).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Write3dmLinetype(ptr, pLinetype);
    }

    public bool EndWrite3dmLinetypeTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndWrite3dmLinetypeTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndWrite3dmLinetypeTable(ptr);
    }

    public bool BeginRead3dmLinetypeTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginRead3dmLinetypeTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginRead3dmLinetypeTable(ptr);
    }

    public bool EndRead3dmLinetypeTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndRead3dmLinetypeTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndRead3dmLinetypeTable(ptr);
    }

    /// <summary>
    /// Layer table, same sequence; items are cast to OnLayer.
    /// </summary>
    public bool BeginWrite3dmLayerTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginWrite3dmLayerTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginWrite3dmLayerTable(ptr);
    }

    public bool Write3dmLayer(IOnLayer layer)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Write3dmLayer");
      var pLayer = ((OnLayer)layer).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Write3dmLayer(ptr, pLayer);
    }

    public bool EndWrite3dmLayerTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndWrite3dmLayerTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndWrite3dmLayerTable(ptr);
    }

    public bool BeginRead3dmLayerTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginRead3dmLayerTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginRead3dmLayerTable(ptr);
    }

    public bool EndRead3dmLayerTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndRead3dmLayerTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndRead3dmLayerTable(ptr);
    }

    /// <summary>
    /// Group table, same sequence; items are cast to OnGroup.
    /// </summary>
    public bool BeginWrite3dmGroupTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginWrite3dmGroupTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginWrite3dmGroupTable(ptr);
    }

    public bool Write3dmGroup(IOnGroup group)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Write3dmGroup");
      var pGroup = ((OnGroup)group).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Write3dmGroup(ptr, pGroup);
    }

    public bool EndWrite3dmGroupTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndWrite3dmGroupTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndWrite3dmGroupTable(ptr);
    }

    public bool BeginRead3dmGroupTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginRead3dmGroupTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginRead3dmGroupTable(ptr);
    }

    public bool EndRead3dmGroupTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndRead3dmGroupTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndRead3dmGroupTable(ptr);
    }

    /// <summary>
    /// Font table, same sequence; items are cast to OnFont.
    /// </summary>
    public bool BeginWrite3dmFontTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginWrite3dmFontTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginWrite3dmFontTable(ptr);
    }

    public bool Write3dmFont(IOnFont font)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Write3dmFont");
      var pFont = ((OnFont)font).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Write3dmFont(ptr, pFont);
    }

    public bool EndWrite3dmFontTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndWrite3dmFontTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndWrite3dmFontTable(ptr);
    }

    public bool BeginRead3dmFontTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginRead3dmFontTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginRead3dmFontTable(ptr);
    }

    public bool EndRead3dmFontTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndRead3dmFontTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndRead3dmFontTable(ptr);
    }

    /// <summary>
    /// Dimension-style table, same sequence; items are cast to OnDimStyle.
    /// </summary>
    public bool BeginWrite3dmDimStyleTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginWrite3dmDimStyleTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginWrite3dmDimStyleTable(ptr);
    }

    public bool Write3dmDimStyle(IOnDimStyle dimstyle)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Write3dmDimStyle");
      var pDimstyle = ((OnDimStyle)dimstyle).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Write3dmDimStyle(ptr, pDimstyle);
    }

    public bool EndWrite3dmDimStyleTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndWrite3dmDimStyleTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndWrite3dmDimStyleTable(ptr);
    }

    public bool BeginRead3dmDimStyleTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginRead3dmDimStyleTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginRead3dmDimStyleTable(ptr);
    }

    public bool EndRead3dmDimStyleTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndRead3dmDimStyleTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndRead3dmDimStyleTable(ptr);
    }

    /// <summary>
    /// Light table, same sequence, but each item may carry attributes.
    /// </summary>
    public bool BeginWrite3dmLightTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginWrite3dmLightTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginWrite3dmLightTable(ptr);
    }

    /// <summary>
    /// Attributes are optional: a null attrib sends a null pointer to the native call. The light
    /// itself must be an OnLight, or the cast throws.
    /// </summary>
    public bool Write3dmLight(IOnLight light, 
      IOn3dmObjectAttributes attrib)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Write3dmLight");
      var pLight = ((OnLight)light).m_cptr;
      // Declared as a typed null so that the no-attributes case still passes an
      // ON_3dmObjectAttributes pointer. It is replaced only when attrib is supplied.
      ON_3dmObjectAttributes* pAttrib = null;
      if (attrib!=null)
        pAttrib = ((On3dmObjectAttributes)attrib).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Write3dmLight(ptr, pLight, pAttrib);
    }

    public bool EndWrite3dmLightTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndWrite3dmLightTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndWrite3dmLightTable(ptr);
    }

    public bool BeginRead3dmLightTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginRead3dmLightTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginRead3dmLightTable(ptr);
    }

    public bool EndRead3dmLightTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndRead3dmLightTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndRead3dmLightTable(ptr);
    }

    /// <summary>
    /// Hatch-pattern table, same sequence; items are cast to OnHatchPattern.
    /// </summary>
    public bool BeginWrite3dmHatchPatternTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginWrite3dmHatchPatternTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginWrite3dmHatchPatternTable(ptr);
    }

    public bool Write3dmHatchPattern(IOnHatchPattern hatch)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Write3dmHatchPattern");
      var pHatch = ((OnHatchPattern)hatch).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Write3dmHatchPattern(ptr, pHatch);
    }

    public bool EndWrite3dmHatchPatternTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndWrite3dmHatchPatternTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndWrite3dmHatchPatternTable(ptr);
    }

    public bool BeginRead3dmHatchPatternTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginRead3dmHatchPatternTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginRead3dmHatchPatternTable(ptr);
    }

    public bool EndRead3dmHatchPatternTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndRead3dmHatchPatternTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndRead3dmHatchPatternTable(ptr);
    }

    /// <summary>
    /// Instance-definition table, same sequence; items are cast to OnInstanceDefinition.
    /// </summary>
    public bool BeginWrite3dmInstanceDefinitionTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginWrite3dmInstanceDefinitionTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginWrite3dmInstanceDefinitionTable(ptr);
    }

    public bool Write3dmInstanceDefinition(IOnInstanceDefinition idef)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Write3dmInstanceDefinition");
      var pIDef = ((OnInstanceDefinition)idef).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Write3dmInstanceDefinition(ptr, pIDef);
    }

    public bool EndWrite3dmInstanceDefinitionTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndWrite3dmInstanceDefinitionTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndWrite3dmInstanceDefinitionTable(ptr);
    }

    public bool BeginRead3dmInstanceDefinitionTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginRead3dmInstanceDefinitionTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginRead3dmInstanceDefinitionTable(ptr);
    }

    public bool EndRead3dmInstanceDefinitionTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndRead3dmInstanceDefinitionTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndRead3dmInstanceDefinitionTable(ptr);
    }

    /// <summary>
    /// Object table, same sequence; each object may be written with or without attributes.
    /// </summary>
    public bool BeginWrite3dmObjectTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginWrite3dmObjectTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginWrite3dmObjectTable(ptr);
    }

    /// <summary>
    /// As in Write3dmLight, null attributes become a null native pointer, while a null object
    /// throws NullReferenceException when m_cptr is read.
    /// </summary>
    public bool Write3dmObject(IOnObject @object, IOn3dmObjectAttributes attributes)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Write3dmObject");
      var pObject = ((OnObject)@object).m_cptr;
      ON_3dmObjectAttributes* pAttributes = null;
      if (attributes!=null)
        pAttributes = ((On3dmObjectAttributes)attributes).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Write3dmObject(ptr, pObject, pAttributes);
    }

    public bool EndWrite3dmObjectTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndWrite3dmObjectTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndWrite3dmObjectTable(ptr);
    }

    public bool BeginRead3dmObjectTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginRead3dmObjectTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginRead3dmObjectTable(ptr);
    }

    public bool EndRead3dmObjectTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndRead3dmObjectTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndRead3dmObjectTable(ptr);
    }

    /// <summary>
    /// History-record table, same sequence; items are cast to OnHistoryRecord.
    /// </summary>
    public bool BeginWrite3dmHistoryRecordTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginWrite3dmHistoryRecordTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginWrite3dmHistoryRecordTable(ptr);
    }

    public bool Write3dmHistoryRecord(IOnHistoryRecord hr)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Write3dmHistoryRecord");
      var pHistoryRecord = ((OnHistoryRecord)hr).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Write3dmHistoryRecord(ptr, pHistoryRecord);
    }

    public bool EndWrite3dmHistoryRecordTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndWrite3dmHistoryRecordTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndWrite3dmHistoryRecordTable(ptr);
    }

    public bool BeginRead3dmHistoryRecordTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginRead3dmHistoryRecordTable");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginRead3dmHistoryRecordTable(ptr);
    }

    public bool EndRead3dmHistoryRecordTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndRead3dmHistoryRecordTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndRead3dmHistoryRecordTable(ptr);
    }

    /// <summary>
    /// Marked obsolete and hidden from editor completion lists, so callers get a compiler warning,
    /// but the call still forwards to the native entry.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    [Obsolete]
    public bool Write3dmAnonymousUserTable(IOn3dmGoo goo)
    {
      var ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnBinaryArchive", "Write3dmAnonymousUserTable");
      var pGoo = ((On3dmGoo)goo).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Write3dmAnonymousUserTable(ptr, pGoo);
    }

    /// <summary>
    /// Ends a user table on the write side and returns the native result.
    /// </summary>
    public bool EndWrite3dmUserTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndWrite3dmUserTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndWrite3dmUserTable(ptr);
    }

    /// <summary>
    /// Obsolete and hidden like its write counterpart. The goo is read into its m_ptr and the ref
    /// is not reassigned.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    [Obsolete]
    public bool Read3dmAnonymousUserTable(ref On3dmGoo goo)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Read3dmAnonymousUserTable");
      var pGoo = goo.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Read3dmAnonymousUserTable(ptr, pGoo);
    }

    public bool EndRead3dmUserTable()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndRead3dmUserTable");
      return UnsafeNativeMethods.ON_BinaryArchive_EndRead3dmUserTable(ptr);
    }

    /// <summary>
    /// Takes no argument and forwards straight to the native entry. Because it writes, query-only
    /// wrappers throw.
    /// </summary>
    public bool Write3dmEndMark()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Write3dmEndMark");
      return UnsafeNativeMethods.ON_BinaryArchive_Write3dmEndMark(ptr);
    }

    /// <summary>
    /// The two BeginWrite3dmChunk overloads reach different native entries: this one sends a type
    /// code with major and minor versions, the other a type code with one int value. Either is
    /// meant to be closed by EndWrite3dmChunk.
    /// </summary>
    public bool BeginWrite3dmChunk(uint tcode, int major_version, int minor_version)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginWrite3dmChunk");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginWrite3dmChunk_with_major_minor_version(ptr, tcode, major_version, minor_version);
    }

    public bool BeginWrite3dmChunk(uint typecode, int value)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","BeginWrite3dmChunk");
      return UnsafeNativeMethods.ON_BinaryArchive_BeginWrite3dmChunk_with_value(ptr, typecode, value);
    }

    public bool EndWrite3dmChunk()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndWrite3dmChunk");
      return UnsafeNativeMethods.ON_BinaryArchive_EndWrite3dmChunk(ptr);
    }

    /// <summary>
    /// Writes the goo's const pointer inside whatever chunk context the native archive currently
    /// has.
    /// </summary>
    public bool Write3dmGoo(IOn3dmGoo goo)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Write3dmGoo");
      var pGoo = ((On3dmGoo)goo).m_cptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Write3dmGoo(ptr, pGoo);
    }

    /// <summary>
    /// Closes the chunk being read. Like its write counterpart, it needs the mutable pointer.
    /// </summary>
    public bool EndRead3dmChunk()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndRead3dmChunk");
      return UnsafeNativeMethods.ON_BinaryArchive_EndRead3dmChunk(ptr);
    }

    /// <summary>
    /// Only the End halves of dictionary writing and reading are forwarded here. Each needs m_ptr
    /// and returns the native result.
    /// </summary>
    public bool EndWriteDictionary()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndWriteDictionary");
      return UnsafeNativeMethods.ON_BinaryArchive_EndWriteDictionary(ptr);
    }

    public bool EndWriteDictionaryEntry()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndWriteDictionaryEntry");
      return UnsafeNativeMethods.ON_BinaryArchive_EndWriteDictionaryEntry(ptr);
    }

    public bool EndReadDictionary()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndReadDictionary");
      return UnsafeNativeMethods.ON_BinaryArchive_EndReadDictionary(ptr);
    }

    public bool EndReadDictionaryEntry()
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","EndReadDictionaryEntry");
      return UnsafeNativeMethods.ON_BinaryArchive_EndReadDictionaryEntry(ptr);
    }

    /// <summary>
    /// Reads into the goo's m_ptr; the ref itself stays the same object.
    /// </summary>
    public bool Read3dmGoo(ref On3dmGoo goo)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Read3dmGoo");
      var pGoo = goo.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Read3dmGoo(ptr, pGoo);
    }

    /// <summary>
    /// The two Seek methods differ only in where the native search for typecode starts. Both can
    /// move the archive position, hence the mutable pointer.
    /// </summary>
    public bool Seek3dmChunkFromStart(uint typecode)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Seek3dmChunkFromStart");
      return UnsafeNativeMethods.ON_BinaryArchive_Seek3dmChunkFromStart(ptr, typecode);
    }

    public bool Seek3dmChunkFromCurrentPosition(uint typecode)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Seek3dmChunkFromCurrentPosition");
      return UnsafeNativeMethods.ON_BinaryArchive_Seek3dmChunkFromCurrentPosition(ptr, typecode);
    }

    /// <summary>
    /// Writes the major and minor numbers as passed, with no range check here.
    /// </summary>
    public bool Write3dmChunkVersion(int major, int minor)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Write3dmChunkVersion");
      return UnsafeNativeMethods.ON_BinaryArchive_Write3dmChunkVersion(ptr, major, minor);
    }

    /// <summary>
    /// The version queries and ArchiveStartOffset read through m_cptr, so they work on query-only
    /// wrappers and return native values unchanged.
    /// </summary>
    public int Archive3dmVersion()
    {
      return UnsafeNativeMethods.ON_BinaryArchive_Archive3dmVersion(m_cptr);
    }

    public int ArchiveOpenNURBSVersion()
    {
      return UnsafeNativeMethods.ON_BinaryArchive_ArchiveOpenNURBSVersion(m_cptr);
    }

    public ulong ArchiveStartOffset()
    {
      return UnsafeNativeMethods.ON_BinaryArchive_ArchiveStartOffset(m_cptr);
    }

    /// <summary>
    /// Uses m_cptr with no const check, so it works on query-only wrappers. The chunk is passed by
    /// its mutable m_ptr as the destination and never reassigned, and the int result is returned
    /// unchanged.
    /// </summary>
    public int GetCurrentChunk(ref On3DM_CHUNK chunk)
    {
      var pChunk = chunk.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_GetCurrentChunk(m_cptr, pChunk);
    }

    /// <summary>
    /// This overload passes 0 as the recursion depth, so Dump3dmChunk(log) behaves like
    /// Dump3dmChunk(log, 0). The text log is passed by its m_ptr.
    /// </summary>
    public uint Dump3dmChunk(ref OnTextLog text_log)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Dump3dmChunk");
      var pTextLog = text_log.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Dump3dmChunk(ptr, pTextLog, 0);
    }

    /// <summary>
    /// The recursion depth is forwarded unchanged, with no range check, and the native uint result
    /// is returned as is.
    /// </summary>
    public uint Dump3dmChunk(ref OnTextLog text_log, int recursion_depth)
    {
      var ptr = m_ptr;
      if( null == ptr )
        throw new ConstException("OnBinaryArchive","Dump3dmChunk");
      var pTextLog = text_log.m_ptr;
      return UnsafeNativeMethods.ON_BinaryArchive_Dump3dmChunk(ptr, pTextLog, recursion_depth);
    }
    #endregion
    #region IDisposable Members

    /// <summary>
    /// Releases the native archive first, then tells the garbage collector not to finalize this
    /// object, since nothing is left to release.
    /// </summary>
    private void ReleaseManagedResources()
    {
      ReleaseUnmanagedResources();
      GC.SuppressFinalize(this);
    }

    /// <summary>
    /// Deletes the native archive only when all three hold: m_ptr is non-null, this wrapper owns
    /// it, and Module1.g_InShutDown is false. The flag and both pointers are cleared afterwards
    /// regardless, so a second release deletes nothing and later mutating calls throw
    /// ConstException.
    /// </summary>
    private unsafe void ReleaseUnmanagedResources()
    {
      ON_BinaryArchive* ptr = m_ptr;
      // Testing m_ptr rather than m_cptr means a query-only wrapper never deletes, even if its
      // delete flag was set.
      if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
      {
        UnsafeNativeMethods.ON_BinaryArchive_Delete(ptr);
      }
      // Example: a wrapper from WrapNativePointer(p, false, true) deletes p on its first Dispose.
      // A second Dispose finds m_ptr null and the flag false and does nothing.
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// A true argument releases managed resources, which also releases the unmanaged ones; a false
    /// argument releases unmanaged resources only.
    /// </summary>
    protected virtual void Dispose([MarshalAs(UnmanagedType.U1)]bool disposing)
    {
      // Both branches end in ReleaseUnmanagedResources; the true branch additionally suppresses
      // finalization.
      if (disposing)
        ReleaseManagedResources();
      else
        ReleaseUnmanagedResources();
    }

    /// <summary>
    /// Routes through Dispose(true), so the native archive is released and finalization suppressed.
    /// Derived classes change release behavior by overriding Dispose(bool).
    /// </summary>
    public void Dispose()
    {
      Dispose(true);
      System.GC.SuppressFinalize(this);
    }
    #endregion

    /// <summary>
    /// Position and end-of-archive queries read through m_cptr, so they work on query-only wrappers
    /// and need no ConstException check.
    /// </summary>
    public unsafe ulong CurrentPosition()
    {
      return UnsafeNativeMethods.ON_BinaryArchive_CurrentPosition(m_cptr);
    }

    public unsafe bool AtEnd()
    {
      return UnsafeNativeMethods.ON_BinaryArchive_AtEnd(m_cptr);
    }
  }
}

#pragma warning restore 1591
