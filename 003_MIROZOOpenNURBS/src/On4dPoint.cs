/*
 * Wraps a native 32-byte block read as four doubles x, y, z and w at offsets 0, 8, 16 and 24, and
 * forwards arithmetic, comparison and query calls to Module1 functions. Each instance keeps two
 * pointers: m_cptr for every read and m_ptr for every write, so a wrapper with only m_cptr set is
 * a read-only view, and each setter and mutating method throws ConstException when m_ptr is null.
 * Public constructors allocate and own their block. The internal constructors and
 * WrapNativePointer attach to memory allocated elsewhere and may keep an owner object. Disposal
 * frees the block through Module1.delete only when m_bDoDelete is set, then clears both pointers,
 * after which the instance must not be read.
 */
using System;
using MIROZO.OpenNURBS.ValueTypes;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS {
 public class On4dPoint : MIROZO.OpenNURBS.IOn4dPoint, System.IDisposable {
  /// <summary>
  /// Writable pointer, null for a read-only view; every mutating member tests it before writing.
  /// </summary>
  internal unsafe ON_4dPoint* m_ptr;
  /// <summary>
  /// Read pointer used by getters, queries, comparisons and ToString; it equals m_ptr for writable
  /// wrappers and is the only pointer set for a const view.
  /// </summary>
  internal unsafe ON_4dPoint* m_cptr;
  /// <summary>
  /// Keeps the referenced owner reachable for the garbage collector while this wrapper is alive;
  /// this class only stores it.
  /// </summary>
  internal object m_pOwnerObject;
  /// <summary>
  /// True when disposal must free m_ptr; ReleaseOwnership and both disposal paths clear it, so one
  /// wrapper frees its block at most once.
  /// </summary>
  internal bool m_bDoDelete;
  /// <summary>
  /// new [4dPoint]
  /// </summary>
  public unsafe On4dPoint (MIROZO.OpenNURBS.ValueTypes.Point4d pt) {
   this.m_bDoDelete = true;
   // Requests 32 bytes, the size of four doubles, then initializes the block in place.
   ON_4dPoint* ptr0 = (ON_4dPoint*) MIROZO.OpenNURBS.Module1.@new(32);
   bool flag0 = false;
   ON_4dPoint* ptr1;
   // flag0 becomes true only after the native constructor returns; if ON_4dPoint_New throws, the
   // finally block frees the raw block and the exception propagates.
   try {
    if (ptr0 != null) {
    ptr1 = MIROZO.OpenNURBS.Module1.ON_4dPoint_New(ptr0, pt.X, pt.Y, pt.Z, pt.W);
    flag0 = true;
    }
    else {
    // When allocation yields null, both pointers stay null and nothing is freed.
    ptr1 = null;
    flag0 = true;
    }
   }
   finally {
    if (!flag0) {
     MIROZO.OpenNURBS.Module1.delete((void*) (ptr0));
    }
   }
   this.m_ptr = ptr1;
   this.m_cptr = (ON_4dPoint*) (ptr1);
  }
  /// <summary>
  /// new [4dPoint]
  /// </summary>
  public unsafe On4dPoint (MIROZO.OpenNURBS.IOn3dVector pt) {
   this.m_bDoDelete = true;
   ON_4dPoint* ptr1;
   ON_4dPoint* ptr0;
   // The argument must be an On3dVector, or this cast throws InvalidCastException; only its read
   // pointer is used, so a const vector is accepted.
   ON_3dVector* ptr2 = ((MIROZO.OpenNURBS.On3dVector) (pt)).m_cptr;
   ptr0 = (ON_4dPoint*) MIROZO.OpenNURBS.Module1.@new(32);
   bool flag0 = false;
   try {
    if (ptr0 != null) {
    ptr1 = MIROZO.OpenNURBS.Module1.ON_4dPoint_New(ptr0, ptr2);
    flag0 = true;
    }
    else {
    ptr1 = null;
    flag0 = true;
    }
   }
   finally {
    if (!flag0) {
     MIROZO.OpenNURBS.Module1.delete((void*) (ptr0));
    }
   }
   this.m_ptr = ptr1;
   this.m_cptr = (ON_4dPoint*) (ptr1);
  }
  /// <summary>
  /// new [4dPoint]
  /// </summary>
  public unsafe On4dPoint (MIROZO.OpenNURBS.IOn2dVector pt) {
   this.m_bDoDelete = true;
   ON_4dPoint* ptr1;
   ON_4dPoint* ptr0;
   // Same rule as the vector overload above: the argument must be an On2dVector and is read
   // through its const pointer.
   ON_2dVector* ptr2 = ((MIROZO.OpenNURBS.On2dVector) (pt)).m_cptr;
   ptr0 = (ON_4dPoint*) MIROZO.OpenNURBS.Module1.@new(32);
   bool flag0 = false;
   try {
    if (ptr0 != null) {
    ptr1 = MIROZO.OpenNURBS.Module1.ON_4dPoint_New(ptr0, ptr2);
    flag0 = true;
    }
    else {
    ptr1 = null;
    flag0 = true;
    }
   }
   finally {
    if (!flag0) {
     MIROZO.OpenNURBS.Module1.delete((void*) (ptr0));
    }
   }
   this.m_ptr = ptr1;
   this.m_cptr = (ON_4dPoint*) (ptr1);
  }
  /// <summary>
  /// new [4dPoint]
  /// </summary>
  public unsafe On4dPoint (MIROZO.OpenNURBS.IOn3dPoint pt) {
   this.m_bDoDelete = true;
   ON_4dPoint* ptr1;
   ON_4dPoint* ptr0;
   // Reads the source through its constPointer property, so a read-only point is accepted; any
   // IOn3dPoint that is not an On3dPoint fails the cast.
   ON_3dPoint* ptr2 = ((MIROZO.OpenNURBS.On3dPoint) (pt)).constPointer;
   ptr0 = (ON_4dPoint*) MIROZO.OpenNURBS.Module1.@new(32);
   bool flag0 = false;
   try {
    if (ptr0 != null) {
    ptr1 = MIROZO.OpenNURBS.Module1.ON_4dPoint_New(ptr0, ptr2);
    flag0 = true;
    }
    else {
    ptr1 = null;
    flag0 = true;
    }
   }
   finally {
    if (!flag0) {
     MIROZO.OpenNURBS.Module1.delete((void*) (ptr0));
    }
   }
   this.m_ptr = ptr1;
   this.m_cptr = (ON_4dPoint*) (ptr1);
  }
  /// <summary>
  /// new [4dPoint]
  /// </summary>
  public unsafe On4dPoint (MIROZO.OpenNURBS.IOn2dPoint pt) {
   this.m_bDoDelete = true;
   ON_4dPoint* ptr1;
   ON_4dPoint* ptr0;
   // The argument must be an On2dPoint; only its read pointer is passed on.
   ON_2dPoint* ptr2 = ((MIROZO.OpenNURBS.On2dPoint) (pt)).m_cptr;
   ptr0 = (ON_4dPoint*) MIROZO.OpenNURBS.Module1.@new(32);
   bool flag0 = false;
   try {
    if (ptr0 != null) {
    ptr1 = MIROZO.OpenNURBS.Module1.ON_4dPoint_New(ptr0, ptr2);
    flag0 = true;
    }
    else {
    ptr1 = null;
    flag0 = true;
    }
   }
   finally {
    if (!flag0) {
     MIROZO.OpenNURBS.Module1.delete((void*) (ptr0));
    }
   }
   this.m_ptr = ptr1;
   this.m_cptr = (ON_4dPoint*) (ptr1);
  }
  /// <summary>
  /// new [4dPoint]
  /// </summary>
  public unsafe On4dPoint (double x, double y, double z, double w) {
   this.m_bDoDelete = true;
   // Same allocate-then-construct pattern as the Point4d constructor, with the coordinates passed
   // separately.
   ON_4dPoint* ptr0 = (ON_4dPoint*) MIROZO.OpenNURBS.Module1.@new(32);
   bool flag0 = false;
   double v0 = x;
   double v1 = y;
   double v2 = z;
   double v3 = w;
   ON_4dPoint* ptr1;
   try {
    if (ptr0 != null) {
    ptr1 = MIROZO.OpenNURBS.Module1.ON_4dPoint_New(ptr0, v0, v1, v2, v3);
    flag0 = true;
    }
    else {
    ptr1 = null;
    flag0 = true;
    }
   }
   finally {
    if (!flag0) {
     MIROZO.OpenNURBS.Module1.delete((void*) (ptr0));
    }
   }
   this.m_ptr = ptr1;
   this.m_cptr = (ON_4dPoint*) (ptr1);
  }
  /// <summary>
  /// new [4dPoint]
  /// </summary>
  public unsafe On4dPoint () {
   this.m_bDoDelete = true;
   ON_4dPoint* ptr0 = (ON_4dPoint*) MIROZO.OpenNURBS.Module1.@new(32);
   bool flag0 = false;
   ON_4dPoint* ptr1;
   try {
    if (ptr0 != null) {
    // All four coordinates start at zero, w included.
    ptr1 = MIROZO.OpenNURBS.Module1.ON_4dPoint_New(ptr0, 0d, 0d, 0d, 0d);
    flag0 = true;
    }
    else {
    ptr1 = null;
    flag0 = true;
    }
   }
   finally {
    if (!flag0) {
     MIROZO.OpenNURBS.Module1.delete((void*) (ptr0));
    }
   }
   this.m_ptr = ptr1;
   this.m_cptr = (ON_4dPoint*) (ptr1);
  }
  /// <summary>
  /// Ignores s and leaves both pointers null with m_bDoDelete false, the only state in which
  /// SetNativePointers accepts a pointer.
  /// </summary>
  protected unsafe  On4dPoint(System.ValueType s) {
   this.m_ptr = (ON_4dPoint*) null; this.m_cptr = (ON_4dPoint*) null;
  }
  /// <summary>
  /// Const view: only m_cptr is set, so writes throw ConstException, and m_bDoDelete is false, so
  /// disposal never frees the block.
  /// </summary>
  internal unsafe On4dPoint(ON_4dPoint* ptr, object owner) {
   this.m_cptr = ptr;
   this.m_ptr = (ON_4dPoint*) null;
   this.m_bDoDelete = false;
   this.m_pOwnerObject = owner;
  }
  /// <summary>
  /// Writable wrapper over an existing block; handleDelete decides whether disposal frees it.
  /// </summary>
  internal unsafe On4dPoint(ON_4dPoint* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete) {
   this.m_bDoDelete = handleDelete;
   this.m_ptr = ptr;
   this.m_cptr = (ON_4dPoint*) (ptr);
   this.m_pOwnerObject = (object) null;
  }
  internal unsafe On4dPoint(ON_4dPoint* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner) {
   this.m_bDoDelete = handleDelete;
   this.m_ptr = ptr;
   this.m_cptr = (ON_4dPoint*) (ptr);
   this.m_pOwnerObject = owner;
  }
  /// <summary>
  /// After this call disposal leaves the block in place, so freeing it becomes the job of whoever
  /// else holds it.
  /// </summary>
  internal virtual void ReleaseOwnership() {
   this.m_bDoDelete = false;
  }
  /// <summary>
  /// Sets both pointers with no checks and leaves m_bDoDelete as it is; a non-null cptr with a null
  /// ptr makes the wrapper read-only.
  /// </summary>
  internal unsafe void SetPointers(ON_4dPoint* cptr, ON_4dPoint* ptr) {
   this.m_cptr = cptr;
   this.m_ptr = ptr;
  }
  protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on) {
   this.m_bDoDelete = on;
  }
  [return: MarshalAs(UnmanagedType.U1)]
  protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly) {
   // Refuses when either pointer is already set or ptr is zero, so an attached block is never
   // replaced; after one successful call a second returns false.
   if (((this.m_cptr != null) || (this.m_ptr != null)) || (ptr == IntPtr.Zero)) return false;
   this.m_cptr = (ON_4dPoint*) (((void*) (ptr)));
   // With bConstOnly true only the read pointer is set, and mutators then throw.
   if (!bConstOnly) {
    this.m_ptr = (ON_4dPoint*) (((void*) (ptr)));
   }
   return true;
  }
  protected void SetOwnerReference(object owner) {
   this.m_pOwnerObject = owner;
  }
  public unsafe IntPtr InternalPointer {
   get {
   // Exposes the read pointer, so a const view returns its block and a disposed wrapper returns
   // IntPtr.Zero.
   IntPtr v0 = new IntPtr((void*) (this.m_cptr));
   return v0;}
  }
  private unsafe void DisposeNative() {
   ON_4dPoint* ptr1 = this.m_ptr;
   // Frees only when a writable pointer is owned and Module1.g_InShutDown is false; flag and
   // pointers are cleared in every case.
   if (ptr1 != null && this.m_bDoDelete && !MIROZO.OpenNURBS.Module1.g_InShutDown)
   {
    MIROZO.OpenNURBS.Module1.delete((void*) (ptr1));
   }
   this.m_bDoDelete = false;
   this.m_ptr = (ON_4dPoint*) null;
   this.m_cptr = (ON_4dPoint*) null;
   GC.SuppressFinalize(this);
  }
  private unsafe void FinalizeNative() {
   // Same release steps as DisposeNative but without suppressing finalization; Dispose(false)
   // routes here.
   ON_4dPoint* ptr1 = this.m_ptr;
   if (ptr1 != null && this.m_bDoDelete && !MIROZO.OpenNURBS.Module1.g_InShutDown)
   {
    MIROZO.OpenNURBS.Module1.delete((void*) (ptr1));
   }
   this.m_bDoDelete = false;
   this.m_ptr = (ON_4dPoint*) null;
   this.m_cptr = (ON_4dPoint*) null;
  }
  public static unsafe On4dPoint WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
  {
   // A zero pointer yields null rather than an empty wrapper.
   if (ptr == IntPtr.Zero) return null;
   // A const wrapper never owns memory, so doDelete is ignored in this case.
   if (isConst)
    return new On4dPoint((ON_4dPoint*) ptr.ToPointer(), owner);
   return new On4dPoint((ON_4dPoint*) ptr.ToPointer(), doDelete, owner);
  }
  public static unsafe On4dPoint WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
  {
   if (ptr == IntPtr.Zero) return null;
   // As in the overload above, doDelete is ignored for const wrappers, and neither branch keeps an
   // owner.
   if (isConst)
    return new On4dPoint((ON_4dPoint*) ptr.ToPointer(), null);
   return new On4dPoint((ON_4dPoint*) ptr.ToPointer(), doDelete);
  }
  public unsafe double x { 
   get {
   ON_4dPoint* ptr1 = this.m_cptr;
   // Reads native memory directly with no Module1 call; y, z and w follow at byte offsets 8, 16
   // and 24.
   double v0 = *(double*) ptr1;
   return v0;}
   set {
   ON_4dPoint* ptr1 = this.m_ptr;
   // Writes go through m_ptr, so a const view throws instead of changing memory.
   if (ptr1 == null)
   {
    throw new ConstException("On4dPoint", "property_x");
   }
   else
   {
    *(double*) ptr1 = value;
   }
  }}
  public unsafe double y { 
   get {
   ON_4dPoint* ptr1 = this.m_cptr;
   double v0 = *(double*) ((byte*) ptr1 + 8);
   return v0;}
   set {
   ON_4dPoint* ptr1 = this.m_ptr;
   if (ptr1 == null)
   {
    throw new ConstException("On4dPoint", "property_y");
   }
   else
   {
    *(double*) ((byte*) ptr1 + 8) = value;
   }
  }}
  public unsafe double z { 
   get {
   ON_4dPoint* ptr1 = this.m_cptr;
   double v0 = *(double*) ((byte*) ptr1 + 16);
   return v0;}
   set {
   ON_4dPoint* ptr1 = this.m_ptr;
   if (ptr1 == null)
   {
    throw new ConstException("On4dPoint", "property_z");
   }
   else
   {
    *(double*) ((byte*) ptr1 + 16) = value;
   }
  }}
  public unsafe double w { 
   get {
   ON_4dPoint* ptr1 = this.m_cptr;
   double v0 = *(double*) ((byte*) ptr1 + 24);
   return v0;}
   set {
   ON_4dPoint* ptr1 = this.m_ptr;
   if (ptr1 == null)
   {
    throw new ConstException("On4dPoint", "property_w");
   }
   else
   {
    *(double*) ((byte*) ptr1 + 24) = value;
   }
  }}
  [System.Runtime.CompilerServices.SpecialName]
  public static unsafe MIROZO.OpenNURBS.On4dPoint op_MultiplicationAssignment (MIROZO.OpenNURBS.On4dPoint arg1, double arg2) {
   // Scales arg1 in place and returns the same instance, so no new block is allocated; arg1 must
   // be writable.
   if (arg1.m_ptr == null)
   {
    throw new ConstException("On4dPoint", "op_MultiplicationAssignment");
   }
   MIROZO.OpenNURBS.Module1.ON_4dPoint_op_MulAssign(arg1.m_ptr, arg2);
   return arg1;
  }
  [System.Runtime.CompilerServices.SpecialName]
  public static unsafe MIROZO.OpenNURBS.On4dPoint op_DivisionAssignment (MIROZO.OpenNURBS.On4dPoint arg1, double arg2) {
   // Divides arg1 in place through Module1; the divisor reaches the native call unchecked, so what
   // happens at zero is up to Module1.
   if (arg1.m_ptr == null)
   {
    throw new ConstException("On4dPoint", "op_DivisionAssignment");
   }
   MIROZO.OpenNURBS.Module1.ON_4dPoint_op_DivAssign(arg1.m_ptr, arg2);
   return arg1;
  }
  [System.Runtime.CompilerServices.SpecialName]
  public static unsafe MIROZO.OpenNURBS.On4dPoint op_AdditionAssignment (MIROZO.OpenNURBS.On4dPoint arg1, MIROZO.OpenNURBS.IOn4dPoint arg2) {
   // The cast runs before the const check, so a right operand that is not an On4dPoint throws
   // InvalidCastException first; the right side is only read and may be a const view.
   MIROZO.OpenNURBS.On4dPoint right = (MIROZO.OpenNURBS.On4dPoint) (arg2);
   if (arg1.m_ptr == null)
   {
    throw new ConstException("On4dPoint", "op_AdditionAssignment");
   }
   MIROZO.OpenNURBS.Module1.ON_4dPoint_op_AddAssign(arg1.m_ptr, right.m_cptr);
   return arg1;
  }
  [System.Runtime.CompilerServices.SpecialName]
  public static unsafe MIROZO.OpenNURBS.On4dPoint op_SubtractionAssignment (MIROZO.OpenNURBS.On4dPoint arg1, MIROZO.OpenNURBS.IOn4dPoint arg2) {
   // Same rules as addition: arg1 is changed in place and returned, the right operand is only
   // read.
   MIROZO.OpenNURBS.On4dPoint right = (MIROZO.OpenNURBS.On4dPoint) (arg2);
   if (arg1.m_ptr == null)
   {
    throw new ConstException("On4dPoint", "op_SubtractionAssignment");
   }
   MIROZO.OpenNURBS.Module1.ON_4dPoint_op_SubAssign(arg1.m_ptr, right.m_cptr);
   return arg1;
  }
  /// <summary>
  /// Inner product [4dPoint]
  /// </summary>
  public static unsafe double operator * (MIROZO.OpenNURBS.On4dPoint arg1, MIROZO.OpenNURBS.IOn4dPoint arg2) {
   // Both operands are read through m_cptr, so const views work on either side.
   ON_4dPoint* ptr0 = ((MIROZO.OpenNURBS.On4dPoint) (arg2)).m_cptr;
   double v0 = MIROZO.OpenNURBS.Module1.ON_4dPoint_op_Mul(arg1.m_cptr, ptr0);
   return v0;
  }
  /// <summary>
  /// Determine wether two instances are equal.
  /// </summary>
  [return: MarshalAs(UnmanagedType.U1)]
  public static unsafe bool operator == (MIROZO.OpenNURBS.On4dPoint arg1, MIROZO.OpenNURBS.IOn4dPoint arg2) {
   // A null left side equals only a null right side; a non-null left side against a null right
   // side returns false.
   if ((object) (arg1) == null) return arg2 == null;
   if (arg2 != null) {
    ON_4dPoint* ptr0 = ((MIROZO.OpenNURBS.On4dPoint) (arg2)).m_cptr;
    // The left point is passed by pointer and the right by value, copied out of its read pointer.
    bool v0 = MIROZO.OpenNURBS.Module1.ON_4dPoint_op_Eq(arg1.m_cptr, *ptr0);
    return v0;
   }
   return false;
  }
  /// <summary>
  /// Determine wether two instances are unequal.
  /// </summary>
  [return: MarshalAs(UnmanagedType.U1)]
  public static bool operator != (MIROZO.OpenNURBS.On4dPoint arg1, MIROZO.OpenNURBS.IOn4dPoint arg2) {
   // Negates ==, so its null rules carry over: two nulls are not unequal.
   bool v0 = arg1 == arg2;
   bool v1 = !(v0);
   bool v2 = v1;
   bool v3 = v2;
   return v3;
  }
  /// <summary>
  /// * Tests an object to see if its data members contain reasonable values * All coordinates must bereasonable, format must be valid and the set of point * coordinates must be bounded [4dPoint]
  /// </summary>
  [return: MarshalAs(UnmanagedType.U1)]
  public unsafe bool IsValid() {
   ON_4dPoint* ptr0 = this.m_cptr;
   // Works on const views; the result comes entirely from Module1.
   bool v0 = MIROZO.OpenNURBS.Module1.ON_4dPoint_IsValid(ptr0);
   return v0;
  }
  /// <summary>
  /// Sets all coordinate values [4dPoint]
  /// </summary>
  public unsafe void Set(double x, double y, double z, double w) {
   // Checks writability before the native call, so a const view throws and its memory stays
   // unchanged.
   ON_4dPoint* ptr0 = this.m_ptr;
   if (ptr0 == null)
   {
    throw new ConstException("On4dPoint", "Set");
   }
   double v0 = x;
   double v1 = y;
   double v2 = z;
   double v3 = w;
   MIROZO.OpenNURBS.Module1.ON_4dPoint_Set(ptr0, v0, v1, v2, v3);
  }
  /// <summary>
  /// Returns index of maximum coordinate value [4dPoint]
  /// </summary>
  public unsafe int MaximumCoordinateIndex() {
   // Read-only query on m_cptr, so const views are allowed; the three queries below follow the
   // same pattern.
   ON_4dPoint* ptr0 = this.m_cptr;
   int v0 = MIROZO.OpenNURBS.Module1.ON_4dPoint_MaximumCoordinateIndex(ptr0);
   return v0;
  }
  /// <summary>
  /// Returns maximum coordinate value without regard to sign [4dPoint]
  /// </summary>
  public unsafe double MaximumCoordinate() {
   ON_4dPoint* ptr0 = this.m_cptr;
   double v0 = MIROZO.OpenNURBS.Module1.ON_4dPoint_MaximumCoordinate(ptr0);
   return v0;
  }
  /// <summary>
  /// Returns index of minimum coordinate value [4dPoint]
  /// </summary>
  public unsafe int MinimumCoordinateIndex() {
   ON_4dPoint* ptr0 = this.m_cptr;
   int v0 = MIROZO.OpenNURBS.Module1.ON_4dPoint_MinimumCoordinateIndex(ptr0);
   return v0;
  }
  /// <summary>
  /// Returns minimum coordinate value without regard to sign [4dPoint]
  /// </summary>
  public unsafe double MinimumCoordinate() {
   ON_4dPoint* ptr0 = this.m_cptr;
   double v0 = MIROZO.OpenNURBS.Module1.ON_4dPoint_MinimumCoordinate(ptr0);
   return v0;
  }
  /// <summary>
  /// Sets all access values to 0 [4dPoint]
  /// </summary>
  public unsafe void Zero() {
   // Throws on a const view instead of clearing it.
   ON_4dPoint* ptr0 = this.m_ptr;
   if (ptr0 == null)
   {
    throw new ConstException("On4dPoint", "Zero");
   }
   MIROZO.OpenNURBS.Module1.ON_4dPoint_Zero(ptr0);
  }
  /// <summary>
  /// Normalize vector in Euclidean norm [4dPoint]
  /// </summary>
  [return: MarshalAs(UnmanagedType.U1)]
  public unsafe bool Normalize() {
   // Returns whatever Module1 reports; the wrapper adds no check or fallback of its own.
   ON_4dPoint* ptr0 = this.m_ptr;
   if (ptr0 == null)
   {
    throw new ConstException("On4dPoint", "Normalize");
   }
   bool v0 = MIROZO.OpenNURBS.Module1.ON_4dPoint_Normalize(ptr0);
   return v0;
  }
  public unsafe void Transform (MIROZO.OpenNURBS.IOnXform arg1) {
   ON_4dPoint* ptr0 = this.m_ptr;
   if (ptr0 == null)
   {
    throw new ConstException("On4dPoint", "Transform");
   }
   // The transform must be an OnXform and is read through its const pointer, while this point is
   // changed in place.
   MIROZO.OpenNURBS.OnXform v0 = (MIROZO.OpenNURBS.OnXform) (arg1);
   ON_Xform* v1 = v0.m_cptr;
   MIROZO.OpenNURBS.Module1.ON_4dPoint_Transform(ptr0, v1);
  }
  [return: MarshalAs(UnmanagedType.U1)]
  public virtual unsafe bool Equals (MIROZO.OpenNURBS.IOn4dPoint other) {
   // A null argument returns false; otherwise the same Module1 comparison as == decides.
   if (null == other)
    return false;
   MIROZO.OpenNURBS.On4dPoint localOther = (MIROZO.OpenNURBS.On4dPoint) (other);
   bool v0 = MIROZO.OpenNURBS.Module1.ON_4dPoint_op_Eq(this.m_cptr, *localOther.m_cptr);
   return v0;
  }
  /// <see cref='System.Object.Equals(System.Object)'/>
  [return: MarshalAs(UnmanagedType.U1)]
  public override bool Equals(object obj) {
   if(null==obj) return false;
   // Objects that do not implement IOn4dPoint compare unequal instead of throwing.
   MIROZO.OpenNURBS.IOn4dPoint localOther = obj as MIROZO.OpenNURBS.IOn4dPoint ;
   if(null!=localOther)
    return this.Equals(localOther);
   return false;
  }
  public override unsafe string ToString() {
   // Reads the four doubles straight from memory, so x=1, y=2, z=3, w=1 gives "1, 2, 3, 1" in the
   // current culture's number format.
   double v0 = *(double*) (m_cptr);
   object v1 = ((object)(v0));
   double v2 = *(double*) ((byte*) m_cptr + 8);
   object v3 = ((object)(v2));
   double v4 = *(double*) ((byte*) m_cptr + 16);
   object v5 = ((object)(v4));
   double v6 = *(double*) ((byte*) m_cptr + 24);
   object v7 = ((object)(v6));
   object[] v8 = new object[4];
   v8[0] = v1;
   v8[1] = v3;
   v8[2] = v5;
   v8[3] = v7;
   string v9 = string.Format("{0}, {1}, {2}, {3}", v8);
   return v9;
  }
  protected virtual void Dispose ([MarshalAs(UnmanagedType.U1)] bool disposing) {
   // true comes from the public Dispose; false takes the finalization path, which only releases
   // native memory.
   if (disposing) {
    DisposeNative();
    return;
   }
   FinalizeNative();
  }
  /// <summary>
  /// Implements the IDisposable interface. 
  /// </summary>
  /// <remarks>
  /// We own the native potiner to the object. This method will release the memory 
  /// with an appropriate call-back to OpenNURBS dll.
  /// </remarks>
  public void Dispose () {
   // A second call frees nothing, because the first one cleared m_bDoDelete and both pointers.
   Dispose(true);
   GC.SuppressFinalize(this);
  }
 }

} // MIROZO.OpenNURBS
