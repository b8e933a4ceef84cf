/*
 * Wraps a native ON_NurbsSurface in a managed class that holds two pointers to it: m_cptr for
 * reading and m_ptr for writing. A null m_ptr marks a read-only wrapper, and mutating members
 * throw ConstException in that case. Query members pass m_cptr straight to the matching native
 * function. New, op_Implicit and Duplicate create a native object and wrap it read-write with
 * handleDelete set to true. WrapNativePointer, Cast and ConstCast wrap a pointer that already
 * exists. Most native int results are turned into bool by testing for exactly 1.
 */
#region usings
using System;
#endregion

#region RHINO_SDK
namespace MIROZO.OpenNURBS {
  public partial class OnNurbsSurface : OnSurface, IOnNurbsSurface {

    #region Internal Variables 
    /// <summary>
    /// Writable pointer. It stays null for a read-only wrapper, and every setter and mutating
    /// method checks it before the native call.
    /// </summary>
    internal unsafe ON_NurbsSurface* m_ptr;// non-const pointer to ON_NurbsSurface
    /// <summary>
    /// Read pointer used by getters and queries. It is set whenever the wrapper refers to a native
    /// object, whether read-only or read-write.
    /// </summary>
    internal unsafe ON_NurbsSurface* m_cptr;// const pointer to ON_NurbsSurface

    /// <summary>
    /// Read-only wrapper: m_ptr is left null, so any setter or mutating call on it throws
    /// ConstException. No handleDelete flag reaches the base constructor from here.
    /// </summary>
    internal unsafe OnNurbsSurface(ON_NurbsSurface* ptr, object owner) : base((ON_Surface*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    /// <summary>
    /// Read-write wrapper: both pointers refer to the same object, and handleDelete goes to the
    /// base constructor. The factory methods here pass true; Cast passes false.
    /// </summary>
    internal unsafe OnNurbsSurface(ON_NurbsSurface* ptr, bool handleDelete, object owner) : base((ON_Surface*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }
    #endregion

    #region Constructors & Destructors
    /// <summary>
    /// Starts with both pointers null. Pointers arrive later through SetPointers or
    /// SetNativePointers, and SetNativePointers acts only while both are still null.
    /// </summary>
    protected unsafe OnNurbsSurface(System.ValueType s) : base(s) {
      bool gotit = false;
      try {
        m_ptr = null;
        m_cptr = null;
        // gotit becomes true only after the assignments finish. The finally block therefore calls
        // base.Dispose(true) only if the try body exits early.
        gotit = true;
      }
      finally {
        if (!gotit) {
	  // Dispose Of Unmanaged Resources.
	  base.Dispose(true);
        }
      }
    }
    #endregion

    /// <summary>
    /// Called by inherited classes to set pointers
    /// </summary>
    internal unsafe void SetPointers(ON_NurbsSurface* cptr, ON_NurbsSurface* ptr) {
      // Stores the same pair at every level of the hierarchy so the fields of OnSurface,
      // OnGeometry and OnObject all refer to this native object. The casts to each base type
      // choose which level's m_cptr and m_ptr get assigned.
      m_cptr = cptr;
      m_ptr = ptr;
      ((OnSurface)this).m_cptr = (ON_Surface*)cptr;
      ((OnSurface)this).m_ptr = (ON_Surface*)ptr;
      ((OnGeometry)this).m_cptr = (ON_Geometry*)cptr;
      ((OnGeometry)this).m_ptr = (ON_Geometry*)ptr;
      ((OnObject)this).m_cptr = (ON_Object*)cptr;
      ((OnObject)this).m_ptr = (ON_Object*)ptr;
    }

    /// <summary>
    /// SetNativePointers is called by native code when a const 
    /// method is called so the runtime class can setup for access
    /// to the native object
    /// </summary>
    protected unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly) {
      // Acts only on the first call with a non-zero pointer while this wrapper is empty; any other
      // call returns false and changes nothing. With bConstOnly true, m_ptr stays null and the
      // wrapper becomes read-only.
      if (m_cptr == null && m_ptr == null && ptr != System.IntPtr.Zero) {
        m_cptr = (ON_NurbsSurface*)ptr;
        if( !bConstOnly )
          m_ptr = (ON_NurbsSurface*)ptr;
        // Passes the same pointer up so the base classes also get their pointers set.
        base.SetNativePointers(ptr, bConstOnly);
        return true;
      }
      return false;
    }

    /// <summary>
    /// utility function used to create runtime class instances from native
    /// code pointers.  If isConst is false, the runtime class has read-write access
    /// to the underlying native object, otherwise it has read-only access
    /// </summary>
    public static unsafe OnNurbsSurface WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner) {
      // A zero pointer yields null rather than an empty wrapper.
      if( ptr==System.IntPtr.Zero)
        return null;
      // A read-only wrapper ignores doDelete and uses the two-argument
      // constructor.
      if (isConst)
        return new OnNurbsSurface((ON_NurbsSurface*)ptr, owner);
      // A read-write wrapper passes doDelete on as handleDelete.
      return new OnNurbsSurface((ON_NurbsSurface*)ptr, doDelete, owner);
    }
    /// <summary>
    /// utility function used to create runtime class instances from native
    /// code pointers.  If isConst is false, the runtime class has read-write access
    /// to the underlying native object, otherwise it has read-only access
    /// </summary>
    public static unsafe OnNurbsSurface WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete) {
      // Same as the overload above, with no owner recorded.
      if( ptr==System.IntPtr.Zero)
        return null;
      if (isConst)
        return new OnNurbsSurface((ON_NurbsSurface*)ptr, null);
      return new OnNurbsSurface((ON_NurbsSurface*)ptr, doDelete, null);
    }

    #region Runtime Methods & Conversions
    /// <summary>
    /// Clears this class's pointers so later getters and mutators no longer reach the native
    /// object. After this, mutators throw ConstException because m_ptr is null.
    /// </summary>
    private unsafe void touch0() {
      m_ptr = null;
      m_cptr = null;
    }// End touch0()
    #endregion

    #region Explicit Property Accessors
    public unsafe Int32 m_dim { 
      // Getters read through m_cptr and setters write through m_ptr. A read-only wrapper can
      // therefore read these properties but throws when it assigns them.
      get { ON_NurbsSurface* p=m_cptr; if( p==null ) throw new ConstException("OnNurbsSurface", "property_m_dim" ); return p->m_dim; }
      set { ON_NurbsSurface* p=m_ptr; if( p==null ) throw new ConstException("OnNurbsSurface", "property_m_dim" ); p->m_dim = value; }
    }
    /// <summary>
    /// The raw int as stored natively; IsRational gives the bool form.
    /// </summary>
    public unsafe Int32 m_is_rat { 
      get { ON_NurbsSurface* p=m_cptr; if( p==null ) throw new ConstException("OnNurbsSurface", "property_m_is_rat" ); return p->m_is_rat; }
      set { ON_NurbsSurface* p=m_ptr; if( p==null ) throw new ConstException("OnNurbsSurface", "property_m_is_rat" ); p->m_is_rat = value; }
    }
    /// <summary>
    /// Each of these arrays has two entries, so only index 0 or 1 is accepted. Any other index
    /// throws IndexOutOfRangeException before native memory is read.
    /// </summary>
    public unsafe Int32 get_m_order( Int32 index1 ) { ON_NurbsSurface* p=m_cptr; if( index1 < 0 || index1 >= 2 ) throw new System.IndexOutOfRangeException(); return p->m_order[index1]; }
    /// <summary>
    /// The write check runs before the index check, so a read-only wrapper throws ConstException
    /// even for a bad index.
    /// </summary>
    public unsafe void set_m_order( Int32 index1, Int32 arg ) { ON_NurbsSurface* p=m_ptr; if( p==null ) throw new ConstException("OnNurbsSurface", "property_m_order"); if( index1 < 0 || index1 >= 2 ) throw new System.IndexOutOfRangeException(); p->m_order[index1] = arg;}
    public unsafe Int32 get_m_cv_count( Int32 index1 ) { ON_NurbsSurface* p=m_cptr; if( index1 < 0 || index1 >= 2 ) throw new System.IndexOutOfRangeException(); return p->m_cv_count[index1]; }
    public unsafe void set_m_cv_count( Int32 index1, Int32 arg ) { ON_NurbsSurface* p=m_ptr; if( p==null ) throw new ConstException("OnNurbsSurface", "property_m_cv_count"); if( index1 < 0 || index1 >= 2 ) throw new System.IndexOutOfRangeException(); p->m_cv_count[index1] = arg;}
    public unsafe Int32 get_m_knot_capacity( Int32 index1 ) { ON_NurbsSurface* p=m_cptr; if( index1 < 0 || index1 >= 2 ) throw new System.IndexOutOfRangeException(); return p->m_knot_capacity[index1]; }
    public unsafe void set_m_knot_capacity( Int32 index1, Int32 arg ) { ON_NurbsSurface* p=m_ptr; if( p==null ) throw new ConstException("OnNurbsSurface", "property_m_knot_capacity"); if( index1 < 0 || index1 >= 2 ) throw new System.IndexOutOfRangeException(); p->m_knot_capacity[index1] = arg;}
    /// <summary>
    /// IndexerName gives the indexer the name m_cv_stride for other .NET languages. In C# it is
    /// read as surface[0] or surface[1].
    /// </summary>
    [System.Runtime.CompilerServices.IndexerName("m_cv_stride")]
    public unsafe Int32 this[ Int32 index1 ] { 
      get { ON_NurbsSurface* p=m_cptr; if( p==null ) throw new ConstException("OnNurbsSurface", "property_m_cv_stride" ); if( index1 < 0 || index1 >= 2 ) throw new System.IndexOutOfRangeException(); return p->m_cv_stride[index1]; }
      set { ON_NurbsSurface* p=m_ptr; if( p==null ) throw new ConstException("OnNurbsSurface", "property_m_cv_stride"); if( index1 < 0 || index1 >= 2 ) throw new System.IndexOutOfRangeException(); p->m_cv_stride[index1] = value;}
    }
    /// <summary>
    /// A single count for the whole CV array, not one per direction.
    /// </summary>
    public unsafe Int32 m_cv_capacity { 
      get { ON_NurbsSurface* p=m_cptr; if( p==null ) throw new ConstException("OnNurbsSurface", "property_m_cv_capacity" ); return p->m_cv_capacity; }
      set { ON_NurbsSurface* p=m_ptr; if( p==null ) throw new ConstException("OnNurbsSurface", "property_m_cv_capacity" ); p->m_cv_capacity = value; }
    }
    #endregion

    #region Explicit Constructors & Destructors
    /// <summary>
    /// The native constructor takes an int flag, so the bool becomes 1 or 0. For example, New(3,
    /// true, 4, 4, 5, 5) passes isRational = 1. The result is wrapped read-write with handleDelete
    /// true and no owner.
    /// </summary>
    public static unsafe OnNurbsSurface New( Int32 dimension, bool bIsRational, Int32 order0, Int32 order1, Int32 cv_count0, Int32 cv_count1 ) {
      Int32 isRational; // int bool out value
      if( bIsRational )
        isRational = 1;
      else
        isRational = 0;
      ON_NurbsSurface* rv = ON_NurbsSurface_New(dimension, isRational, order0, order1, cv_count0, cv_count1);
      return new OnNurbsSurface(rv, true, null);
    }

    public static unsafe OnNurbsSurface New( IOnBezierSurface bezier_surface ) {
      // The interface is cast to the concrete class, so another implementation throws
      // InvalidCastException. A null argument throws NullReferenceException when m_cptr is read.
      OnBezierSurface bezier = (OnBezierSurface)bezier_surface;
      ON_BezierSurface* bezierPtr = bezier.m_cptr;
      // Builds a new native surface from the Bezier surface's read pointer. The Bezier wrapper
      // itself is left unchanged.
      ON_NurbsSurface* rv = ON_NurbsSurface_New(bezierPtr);
      return new OnNurbsSurface(rv, true, null);
    }

    public static unsafe OnNurbsSurface New( IOnNurbsSurface nurbs_surface ) {
      OnNurbsSurface nurbs = (OnNurbsSurface)nurbs_surface;
      // Copies from the other wrapper's read pointer, so a read-only source works too.
      ON_NurbsSurface* nurbsPtr = nurbs.m_cptr;
      ON_NurbsSurface* rv = ON_NurbsSurface_New(nurbsPtr);
      return new OnNurbsSurface(rv, true, null);
    }

    public static unsafe OnNurbsSurface New() {
      // A default native surface, wrapped read-write and flagged for deletion.
      ON_NurbsSurface* rv = ON_NurbsSurface_New();
      return new OnNurbsSurface(rv, true, null);
    }
    #endregion

    #region Explicit Methods & Conversions
    public unsafe bool IsDuplicate( IOnNurbsSurface other, bool bIgnoreParameterization ) { // default tolerance
      OnNurbsSurface otherSurface = (OnNurbsSurface)other;
      ON_NurbsSurface* otherPtr = otherSurface.m_cptr;
      // Uses OnUtil.On_ZERO_TOLERANCE as the tolerance and reads both surfaces through their read
      // pointers.
      return ON_NurbsSurface_IsDuplicate(m_cptr, otherPtr, bIgnoreParameterization, OnUtil.On_ZERO_TOLERANCE);
    }

    public unsafe bool IsDuplicate( IOnNurbsSurface other, bool bIgnoreParameterization, double tolerance ) {
      OnNurbsSurface otherSurface = (OnNurbsSurface)other;
      ON_NurbsSurface* otherPtr = otherSurface.m_cptr;
      // Same comparison with a tolerance chosen by the caller.
      return ON_NurbsSurface_IsDuplicate(m_cptr, otherPtr, bIgnoreParameterization, tolerance);
    }

    public unsafe void Initialize() {  
      ON_NurbsSurface* m = m_ptr;
      // Needs a writable wrapper.
      if( m==null ) throw new ConstException("OnNurbsSurface", "Initialize" );
      ON_NurbsSurface_Initialize(m);
    }

    public unsafe bool Create( Int32 dim, bool is_rat, Int32 order0, Int32 order1, Int32 cv_count0, Int32 cv_count1 ) {  
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "Create" );
      Int32 isRational; // int bool out value
      if( is_rat )
        isRational = 1;
      else
        isRational = 0;
      // Any result other than 1 becomes false.
      Int32 rc = ON_NurbsSurface_Create(m, dim, isRational, order0, order1, cv_count0, cv_count1);
      return rc == 1;
    }

    public unsafe Int32 CreateConeSurface( IOn3dPoint apex_point, IOnCurve curve ) { // default curve_domain
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "CreateConeSurface" );
      On3dPoint apex = (On3dPoint)apex_point;
      ON_3dPoint* apexPtr = apex.constPointer;
      OnCurve onCurve = (OnCurve)curve;
      ON_Curve* curvePtr = onCurve.m_cptr;
      // Passes null for the domain. Dereferencing apexPtr hands the point to the native call by
      // value.
      return ON_NurbsSurface_CreateConeSurface(m, *apexPtr, curvePtr, null);
    }

    public unsafe Int32 CreateConeSurface( IOn3dPoint apex_point, IOnCurve curve, IOnInterval curve_domain ) {  
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "CreateConeSurface" );
      On3dPoint apex = (On3dPoint)apex_point;
      ON_3dPoint* apexPtr = apex.constPointer;
      OnCurve onCurve = (OnCurve)curve;
      ON_Curve* curvePtr = onCurve.m_cptr;
      OnInterval domain = (OnInterval)curve_domain;
      // A null curve_domain casts to null and leaves domainPtr null, so this call then matches the
      // two-argument overload.
      ON_Interval* domainPtr = null;
      if( domain != null)
        domainPtr = domain.m_cptr;
      return ON_NurbsSurface_CreateConeSurface(m, *apexPtr, curvePtr, domainPtr);
    }

    public unsafe bool CollapseSide( Int32 side ) {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "CollapseSide" );
      // Uses ON.ON_UNSET_POINT as the point argument.
      return ON_NurbsSurface_CollapseSide(m, side, ON.ON_UNSET_POINT);
    }
    
    public unsafe bool CollapseSide( Int32 side, IOn3dPoint point ) {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "CollapseSide" );
      On3dPoint rv2 = (On3dPoint)point;
      ON_3dPoint* rv2_ptr = rv2.constPointer;
      // The caller's point is dereferenced and passed by value.
      return ON_NurbsSurface_CollapseSide(m, side, *rv2_ptr);
    }

    public unsafe void Destroy() {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "Destroy" );
      // Only the native call runs; this wrapper's pointers are left as they were.
      ON_NurbsSurface_Destroy(m);
    }

    public unsafe void EmergencyDestroy() {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "EmergencyDestroy" );
      // Like Destroy, this leaves the wrapper's pointers as they were.
      ON_NurbsSurface_EmergencyDestroy(m);
    }

    /// <summary>
    /// Declared as an ordinary static method named op_Implicit, so callers must invoke it by name.
    /// Unlike New(IOnBezierSurface), a null argument returns null here instead of throwing.
    /// </summary>
    public static unsafe OnNurbsSurface op_Implicit(IOnBezierSurface arg1){
      if( arg1==null ) return null;
      OnBezierSurface bezier = (OnBezierSurface)arg1;
      ON_BezierSurface* bezierPtr = bezier.m_cptr;
      ON_NurbsSurface* rv = ON_NurbsSurface_New(bezierPtr);
      return new OnNurbsSurface(rv, true, null);
    }
    
    public static unsafe OnNurbsSurface op_Implicit(IOnNurbsSurface arg1){
      // A null argument returns null; otherwise a new native copy is wrapped read-write with
      // handleDelete true.
      if( arg1==null ) return null;
      OnNurbsSurface nurbs = (OnNurbsSurface)arg1;
      ON_NurbsSurface* nurbsPtr = nurbs.m_cptr;
      ON_NurbsSurface* rv = ON_NurbsSurface_New(nurbsPtr);
      return new OnNurbsSurface(rv, true, null);
    }

    /// <summary>
    /// This and the queries that follow read through m_cptr and return the native result as it
    /// comes, with no ConstException check.
    /// </summary>
    public unsafe double ControlPolygonLength( Int32 dir ) {
      double rv = ON_NurbsSurface_ControlPolygonLength(m_cptr, dir);
      return rv;
    }
    
    public unsafe bool IsRational(){
      bool rv = ON_NurbsSurface_IsRational(m_cptr);
      return rv;
    }
    
    public unsafe Int32 CVSize(){
      Int32 rv = ON_NurbsSurface_CVSize(m_cptr);
      return rv;
    }
    
    public unsafe Int32 Order( Int32 dir ) {
      Int32 rv = ON_NurbsSurface_Order(m_cptr, dir);
      return rv;
    }
    
    public unsafe Int32 CVCount() {
      Int32 rv = ON_NurbsSurface_CVCount(m_cptr);
      return rv;
    }
    
    public unsafe Int32 CVCount( Int32 dir ) {
      Int32 rv = ON_NurbsSurface_CVCount(m_cptr, dir);
      return rv;
    }
    
    public unsafe Int32 KnotCount( Int32 dir ) {
      Int32 rv = ON_NurbsSurface_KnotCount(m_cptr, dir);
      return rv;
    }
    
    public unsafe OnEnumerations.point_style CVStyle(){
      Int32 rv = ON_NurbsSurface_CVStyle(m_cptr);
      // The native int is cast directly to point_style.
      return (OnEnumerations.point_style)rv;
    }
    
    public unsafe double Weight( Int32 i, Int32 j ) {
      double rv = ON_NurbsSurface_Weight(m_cptr, i, j);
      return rv;
    }
    
    public unsafe bool SetWeight( Int32 i, Int32 j, double weight ) {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "SetWeight" );
      // Any return value other than 1 becomes false.
      Int32 rv = ON_NurbsSurface_SetWeight(m, i, j, weight);
      return rv == 1;
    }

    #region method overloads
    public unsafe bool SetCV( Int32 i, Int32 j, IOn4dPoint cv ) {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "SetCV" );
      On4dPoint point = (On4dPoint)cv;
      // The 4D overload reads the point through m_cptr, while the 3D overload uses constPointer.
      ON_4dPoint* pointPtr = point.m_cptr;
      Int32 rv = ON_NurbsSurface_SetCV(m, i, j, pointPtr);
      return rv == 1;
    }

    public unsafe bool SetCV( Int32 i, Int32 j, IOn3dPoint cv ) {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "SetCV" );
      On3dPoint point = (On3dPoint)cv;
      ON_3dPoint* pointPtr = point.constPointer;
      Int32 rv = ON_NurbsSurface_SetCV(m, i, j, pointPtr);
      return rv == 1;
    }
#endregion

    public unsafe bool SetCVRow( Int32 row_index, IOn3dPoint cv ) {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "SetCVRow" );
      On3dPoint point = (On3dPoint)cv;
      ON_3dPoint* pointPtr = point.constPointer;
      // One point pointer is passed along with the row index.
      Int32 rv = ON_NurbsSurface_SetCVRow(m, row_index, pointPtr);
      return rv == 1;
    }
    
    public unsafe bool SetCVColumn( Int32 col_index, IOn3dPoint cv ) {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "SetCVColumn" );
      On3dPoint point = (On3dPoint)cv;
      ON_3dPoint* pointPtr = point.constPointer;
      // Same pattern as SetCVRow, with a column index.
      Int32 rv = ON_NurbsSurface_SetCVColumn(m, col_index, pointPtr);
      return rv == 1;
    }

    #region method overloads
    public unsafe bool GetCV( Int32 i, Int32 j, ref On4dPoint cv ) {
      // The result is written into the caller's point through its m_ptr, and the ref variable is
      // never reassigned. The caller's wrapper must therefore hold a writable pointer.
      ON_4dPoint* cv_ptr = cv.m_ptr;
      Int32 rv = ON_NurbsSurface_GetCV(m_cptr, i, j, cv_ptr);
      return rv == 1;
    }
    
    public unsafe bool GetCV( Int32 i, Int32 j, ref On3dPoint cv ) {
      ON_3dPoint* cv_ptr = cv.m_ptr;
      Int32 rv = ON_NurbsSurface_GetCV(m_cptr, i, j, cv_ptr);
      return rv == 1;
    }
#endregion
    
    public unsafe Int32 SetKnot( Int32 dir, Int32 knot_index, double knot_value ) {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "SetKnot" );
      // Returns the native int unchanged, unlike the setters above that test for 1.
      Int32 rv = ON_NurbsSurface_SetKnot(m, dir, knot_index, knot_value);
      return rv;
    }
    
    public unsafe double Knot( Int32 dir, Int32 knot_index ) {
      double rv = ON_NurbsSurface_Knot(m_cptr, dir, knot_index);
      return rv;
    }
    
    public unsafe Int32 KnotMultiplicity( Int32 dir, Int32 knot_index ) {
      Int32 rv = ON_NurbsSurface_KnotMultiplicity(m_cptr, dir, knot_index);
      return rv;
    }

    public unsafe bool MakeClampedUniformKnotVector( Int32 dir ) { // rhino defaults used
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "MakeClampedUniformKnotVector" );
      // Passes 1.0 as the delta.
      Int32 rv = ON_NurbsSurface_MakeClampedUniformKnotVector(m, dir, 1.0);
      return rv == 1;
    }
    
    public unsafe bool MakeClampedUniformKnotVector( Int32 dir, double delta ) {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "MakeClampedUniformKnotVector" );
      Int32 rv = ON_NurbsSurface_MakeClampedUniformKnotVector(m, dir, delta);
      return rv == 1;
    }

    public unsafe bool MakePeriodicUniformKnotVector( Int32 dir ) { // rhino defaults used
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "MakePeriodicUniformKnotVector" );
      // Passes 1.0 as the delta.
      Int32 rv = ON_NurbsSurface_MakePeriodicUniformKnotVector(m, dir, 1.0);
      return rv == 1;
    }
    
    public unsafe bool MakePeriodicUniformKnotVector( Int32 dir, double delta ) {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "MakePeriodicUniformKnotVector" );
      Int32 rv = ON_NurbsSurface_MakePeriodicUniformKnotVector(m, dir, delta);
      return rv == 1;
    }

    public unsafe bool IsClamped( Int32 dir ) { // default end
      // Passes 2 as the end argument.
      bool rv = ON_NurbsSurface_IsClamped(m_cptr, dir, 2);
      return rv;
    }
    
    public unsafe bool IsClamped( Int32 dir, Int32 end ) {
      bool rv = ON_NurbsSurface_IsClamped(m_cptr, dir, end);
      return rv;
    }
    
    public unsafe double SuperfluousKnot( Int32 dir, Int32 end ) {
      // Passes dir and end through without range checks.
      double rv = ON_NurbsSurface_SuperfluousKnot(m_cptr, dir, end);
      return rv;
    }
    
    public unsafe double GrevilleAbcissa( Int32 dir, Int32 cv_index ) {
      // Returns the native value for this CV index and direction as it comes.
      double rv = ON_NurbsSurface_GrevilleAbcissa(m_cptr, dir, cv_index);
      return rv;
    }
    
    public unsafe bool ZeroCVs() {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "ZeroCVs" );
      Int32 rv = ON_NurbsSurface_ZeroCVs(m);
      return rv == 1;
    }
    
    public unsafe bool ClampEnd( Int32 dir, Int32 end ) {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "ClampEnd" );
      Int32 rv = ON_NurbsSurface_ClampEnd(m, dir, end);
      return rv == 1;
    }

    public unsafe bool InsertKnot( Int32 dir, double knot_value ) {  
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "InsertKnot" );
      // Inserts the knot with multiplicity 1.
      Int32 rv = ON_NurbsSurface_InsertKnot(m, dir, knot_value, 1);
      return rv == 1;
    }
    
    public unsafe bool InsertKnot( Int32 dir, double knot_value, Int32 knot_multiplicity ) {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "InsertKnot" );
      Int32 rv = ON_NurbsSurface_InsertKnot(m, dir, knot_value, knot_multiplicity);
      return rv == 1;
    }
    
    public unsafe bool MakeRational() {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "MakeRational" );
      Int32 rv = ON_NurbsSurface_MakeRational(m);
      return rv == 1;
    }
    
    public unsafe bool MakeNonRational() {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "MakeNonRational" );
      Int32 rv = ON_NurbsSurface_MakeNonRational(m);
      return rv == 1;
    }
    
    public unsafe bool IncreaseDegree( Int32 dir, Int32 desired_degree ) {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "IncreaseDegree" );
      Int32 rv = ON_NurbsSurface_IncreaseDegree(m, dir, desired_degree);
      // Only a native result of exactly 1 counts as success.
      return rv == 1;
    }
    
    public unsafe bool ChangeDimension( Int32 desired_dimension ) {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "ChangeDimension" );
      Int32 rv = ON_NurbsSurface_ChangeDimension(m, desired_dimension);
      return rv == 1;
    }
    
    public unsafe bool ChangeSurfaceSeam( Int32 dir, double t ) {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "ChangeSurfaceSeam" );
      Int32 rv = ON_NurbsSurface_ChangeSurfaceSeam(m, dir, t);
      return rv == 1;
    }

    /// <summary>
    /// T is a ref parameter, but only T.m_ptr is read; the native call fills the object it points
    /// to. Both curves are read through their read pointers.
    /// </summary>
    public unsafe bool TensorProduct( IOnNurbsCurve A, IOnNurbsCurve B, ref OnTensorProduct T ) {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "TensorProduct" );
      OnNurbsCurve curveA = (OnNurbsCurve)A;
      ON_NurbsCurve* curveAPtr = curveA.m_cptr;
      OnNurbsCurve curveB = (OnNurbsCurve)B;
      ON_NurbsCurve* curveBPtr = curveB.m_cptr;
      ON_TensorProduct* t = T.m_ptr;
      Int32 rv = ON_NurbsSurface_TensorProduct(m, curveAPtr, curveBPtr, t);
      return rv == 1;
    }

    public unsafe bool ReserveKnotCapacity( Int32 dir, Int32 knot_array_capacity ) {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "ReserveKnotCapacity" );
      // Reserves capacity only; the knot count fields are not changed here.
      Int32 rv = ON_NurbsSurface_ReserveKnotCapacity(m, dir, knot_array_capacity);
      return rv == 1;
    }
    
    public unsafe bool ReserveCVCapacity( Int32 cv_array_capacity ) {
      ON_NurbsSurface* m = m_ptr;
      if( m==null ) throw new ConstException("OnNurbsSurface", "ReserveCVCapacity" );
      Int32 rv = ON_NurbsSurface_ReserveCVCapacity(m, cv_array_capacity);
      return rv == 1;
    }

    public unsafe bool ConvertSpanToBezier( Int32 span_index0, Int32 span_index1, ref OnBezierSurface bezier_surface ) {
      // Reads this surface through m_cptr and writes the span into the caller's Bezier object
      // through its m_ptr.
      ON_BezierSurface* bs = bezier_surface.m_ptr;
      Int32 rv = ON_NurbsSurface_ConvertSpanToBezier(m_cptr, span_index0, span_index1, bs);
      return rv == 1;
    }

    #region duplicate virtual methods
    /// <summary>
    /// new hides the base Duplicate so callers get the concrete type. A null native copy yields
    /// null; otherwise the copy is wrapped read-write and flagged for deletion.
    /// </summary>
    public unsafe new OnNurbsSurface Duplicate(){
      ON_NurbsSurface* rv = ON_NurbsSurface_Duplicate(m_cptr);
      if( rv==null ) return null;
      return new OnNurbsSurface(rv, true, null);
    }
#endregion

#region base cast
    public static unsafe new OnNurbsSurface Cast( OnObject from ) {
      // Reads the source through its writable pointer and wraps the result with handleDelete
      // false. It records from as owner, so the source object is tied to the returned wrapper.
      ON_NurbsSurface* result = cast_ON_NurbsSurface(from.m_ptr);
      if( result==null ) return null;
      return new OnNurbsSurface(result, false, from);
    }

    public static unsafe new IOnNurbsSurface ConstCast( IOnObject from ) {
      // Reads through the source's read pointer and returns a read-only wrapper whose owner is
      // from.
      ON_NurbsSurface* result = const_cast_ON_NurbsSurface(((OnObject)from).m_cptr);
      if( result==null ) return null;
      return new OnNurbsSurface(result, from);
    }
#endregion
    #endregion

    #region Dispose Methods
    /// <summary>
    /// When disposing is true, the pointers are cleared first, and base disposal sits in finally so
    /// it still runs if touch0 throws. The finalizer path, with disposing false, skips touch0.
    /// </summary>
    protected override void Dispose(bool disposing) {
      if (disposing) {
        // Free other state (managed objects).
	try {
	  touch0();
	} finally {
          // Call Dispose On Your Base Class.
          base.Dispose(disposing);
        }	  
      } else {
        // Release unmanaged resources. If disposing is false,
        // only the following code is executed.             
        // Call Dispose On Your Base Class.
        base.Dispose(disposing);
      }
    }
    #endregion

    public unsafe int Dimension()
    {
      // Like the queries above, this reads through m_cptr and calls Module1 without a
      // ConstException check.
      return Module1.ON_NurbsSurface_Dimension(m_cptr);
    }

    public unsafe bool IsDeformable()
    {
      // Returns the Module1 result for this surface's read pointer.
      return Module1.ON_NurbsSurface_IsDeformable(m_cptr);
    }

    public unsafe bool IsMorphable()
    {
      // Returns the Module1 result for this surface's read pointer.
      return Module1.ON_NurbsSurface_IsMorphable(m_cptr);
    }

    public unsafe bool GetGrevilleAbcissae(int dir, ref double[] g)
    {
      // g is passed by ref, so the callee may replace the caller's array and not just fill it.
      return Module1.ON_NurbsSurface_GetGrevilleAbcissae(m_cptr, dir, ref g);
    }
  }// End Class OnNurbsSurface
}// End MIROZO.OpenNurbs namespace
#endregion
