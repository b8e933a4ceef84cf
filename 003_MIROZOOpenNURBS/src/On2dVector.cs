namespace MIROZO.OpenNURBS {
	using System;
	using System.Security;

	/// <summary>
	///<para> A standard 2d vector class based on Vector2d</para>
	///<para>class defined in V5/opennurbs_point.h</para>
	/// </summary>
	public class On2dVector : IOn2dVector, System.IDisposable
	{
		/// <summary>
		/// Writable native pointer; null when the wrapper is read-only, so every setter and
		/// mutating method throws ConstException when it is null.
		/// </summary>
		unsafe internal ON_2dVector * m_ptr;
		/// <summary>
		/// Read-only native pointer used by getters, comparisons and as the argument passed to
		/// other wrappers; it may be set while m_ptr is null.
		/// </summary>
		unsafe internal ON_2dVector * m_cptr;
		/// <summary>
		/// Kept only to hold a reference to the object that owns the native memory, so that owner
		/// is not collected while this wrapper still points into it.
		/// </summary>
		internal object m_pOwnerObject;
		/// <summary>
		/// True only when this wrapper must free m_ptr; dispose clears it so the native delete runs
		/// at most once.
		/// </summary>
		internal bool m_bDoDelete;

		/// <summary>
		///<para>Constructor.</para>
		///</summary>
		unsafe public On2dVector(MIROZO.OpenNURBS.ValueTypes.Vector2d arg1)
		{
			this.m_bDoDelete = true;
			ON_2dVector* rval = null;
			// Allocation comes first so the catch below can free it if the native construction
			// throws; if the allocation returns null, rval stays null and the wrapper ends up
			// holding null pointers.
			ON_2dVector* pNativeObject = (ON_2dVector*)UnsafeNativeMethods.ON_2dVector_new1();
			try {
				if( pNativeObject!=null ) {
					rval = UnsafeNativeMethods.ON_2dVector_new5(pNativeObject, arg1.X, arg1.Y);
}
} catch {
if( pNativeObject!=null ) {
UnsafeNativeMethods.ON_2dVector_delete(pNativeObject);
}
throw;
}
			// Both pointers are assigned only after construction succeeds, so a failed
			// construction leaves no half-built native object in the wrapper.
			m_ptr = rval;
			m_cptr = rval;
		}

		/// <summary>
		///<para>Constructor. defaults to 2d point or 2d unit vector</para>
		///</summary>
		unsafe public On2dVector(IOn2dPoint arg1)
		{
			this.m_bDoDelete = true;
			ON_2dVector* rval = null;
			// The argument must be an On2dPoint or this cast throws InvalidCastException; a null
			// argument throws NullReferenceException before any native memory is allocated.
			ON_2dPoint* inPoint1 = ((On2dPoint)arg1).m_cptr;
			ON_2dVector* pNativeObject = (ON_2dVector*)UnsafeNativeMethods.ON_2dVector_new1();
			try {
				if( pNativeObject!=null ) {
					rval = UnsafeNativeMethods.ON_2dVector_new2(pNativeObject, inPoint1);
}
} catch {
if( pNativeObject!=null ) {
UnsafeNativeMethods.ON_2dVector_delete(pNativeObject);
}
throw;
}
			m_ptr = rval;
			m_cptr = rval;
		}

		/// <summary>
		///<para>Constructor. defaults to 2d point or 2d unit vector</para>
		///</summary>
		unsafe public On2dVector(IOn3dVector arg1)
		{
			this.m_bDoDelete = true;
			ON_2dVector* rval = null;
			// The argument must be an On3dVector; the cast and the m_cptr read both happen before
			// allocation, so a bad argument leaks nothing.
			ON_3dVector* inPoint1 = ((On3dVector)arg1).m_cptr;
			ON_2dVector* pNativeObject = (ON_2dVector*)UnsafeNativeMethods.ON_2dVector_new1();
			try {
				if( pNativeObject!=null ) {
					rval = UnsafeNativeMethods.ON_2dVector_new3(pNativeObject, inPoint1);
}
} catch {
if( pNativeObject!=null ) {
UnsafeNativeMethods.ON_2dVector_delete(pNativeObject);
}
throw;
}
			m_ptr = rval;
			m_cptr = rval;
		}

		/// <summary>
		///<para>Constructor. defaults to 2d point or 2d unit vector</para>
		///</summary>
		unsafe public On2dVector(double x, double y)
		{
			this.m_bDoDelete = true;
			ON_2dVector* rval = null;
			ON_2dVector* pNativeObject = (ON_2dVector*)UnsafeNativeMethods.ON_2dVector_new1();
			try {
				if( pNativeObject!=null ) {
					rval = UnsafeNativeMethods.ON_2dVector_new5(pNativeObject, x, y);
}
} catch {
if( pNativeObject!=null ) {
UnsafeNativeMethods.ON_2dVector_delete(pNativeObject);
}
throw;
}
			m_ptr = rval;
			m_cptr = rval;
		}
		/// <summary>
		/// The parameterless constructor gives the zero vector (0,0).
		/// </summary>
		unsafe public On2dVector() : this(0.0, 0.0) {}

/// <summary>
/// Leaves both pointers null so a derived class can attach native memory later through
/// SetNativePointers, which only accepts a pointer while both are still null.
/// </summary>
unsafe protected On2dVector(System.ValueType s)
{
m_ptr = null;
m_cptr = null;
}
#region InternalConstructors
  /// <summary>
  /// Read-only view into memory owned by another object: m_ptr stays null so writes throw, and the
  /// delete flag is false so this wrapper never frees it.
  /// </summary>
  unsafe internal On2dVector( ON_2dVector* ptr, object owner )
  {
    this.m_cptr = ptr;
    this.m_ptr = null;
    this.m_bDoDelete = false;
    this.m_pOwnerObject = owner;
  }

  unsafe internal On2dVector( ON_2dVector* ptr, bool handleDelete )
  {
    this.m_bDoDelete = handleDelete;
    this.m_ptr = ptr;
    this.m_cptr = ptr;
    this.m_pOwnerObject = null;
  }

  unsafe internal On2dVector( ON_2dVector* ptr, bool handleDelete, object owner)
  {
    this.m_bDoDelete = handleDelete;
    this.m_ptr = ptr;
    this.m_cptr = ptr;
    this.m_pOwnerObject = owner;
  }

  /// <summary>
  /// After this call Dispose and the finalizer leave the native memory alone; whoever takes
  /// ownership must free it.
  /// </summary>
  internal virtual void ReleaseOwnership() 
  {
    this.m_bDoDelete = false;
  }

  unsafe internal void SetPointers(ON_2dVector* cptr, ON_2dVector* ptr)
  {
    this.m_cptr = cptr;
    this.m_ptr = ptr;
  }

  protected void SetDoDeleteFlag(bool on)
  {
    this.m_bDoDelete = on;
  }

  /// <summary>
  /// Attaches memory only once, while both pointers are null and ptr is nonzero; with bConstOnly
  /// the wrapper becomes read-only. Returns false and changes nothing otherwise.
  /// </summary>
  unsafe protected bool SetNativePointers(System.IntPtr ptr, bool bConstOnly)
  {
  if ((null == m_cptr) && (null == m_ptr ) && ptr != System.IntPtr.Zero)
    {
    this.m_cptr = (ON_2dVector*)ptr;
    if (!bConstOnly) this.m_ptr = (ON_2dVector*)ptr;
    return true;
    }
  return false;
  }

  protected void SetOwnerReference(object owner)
  {
    this.m_pOwnerObject = owner;
  }
  #endregion

	/// <summary>
	///<para>Used by utility functions that need an opennurbs native pointer</para>
	///</summary>
unsafe public IntPtr InternalPointer { get {
// Returns the read-only pointer, which is nonzero even for read-only wrappers and zero after
// disposal.
IntPtr rc = new System.IntPtr((void*)m_cptr);
return rc;
}}
		unsafe private void MIROZO_OpenNURBS_IOn2dVector_Dispose(){
		ON_2dVector* pNativeObject = m_ptr;
		// Memory is freed only when this wrapper owns it and the process is not shutting down;
		// during shutdown native memory is left alone.
		if( pNativeObject!=null && m_bDoDelete && !UnsafeNativeMethods.g_InShutDown )
			UnsafeNativeMethods.ON_2dVector_delete(pNativeObject);
			// Pointers are cleared whether or not a delete happened, so any later use of a
			// disposed wrapper reads through a null pointer.
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
			System.GC.SuppressFinalize(this);
		}

		unsafe private void MIROZO_OpenNURBS_IOn2dVector_DisposeFinalize(){
		ON_2dVector* pNativeObject = m_ptr;
		// Finalizer path: identical cleanup but without SuppressFinalize, since the object is
		// already being finalized.
		if( pNativeObject!=null && m_bDoDelete && !UnsafeNativeMethods.g_InShutDown )
			UnsafeNativeMethods.ON_2dVector_delete(pNativeObject);
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
		}

		/// <summary>
		///<para>method used by Rhino to wrap a native opennurbs pointer</para>
		///</summary>
		unsafe static public On2dVector WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
		{
			// A zero pointer gives null instead of a wrapper around nothing.
			if( ptr==System.IntPtr.Zero )
				return null;
			// With isConst the doDelete argument is ignored and owner is kept: the wrapper is read-only
			// and never frees the memory.
			if( isConst )
				return new On2dVector( (ON_2dVector*)ptr, owner );
			return new On2dVector( (ON_2dVector*)ptr, doDelete, owner );
		}

		unsafe static public On2dVector WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
		{
			if( ptr==System.IntPtr.Zero )
				return null;
			if( isConst )
				return new On2dVector( (ON_2dVector*)ptr, null );
			return new On2dVector( (ON_2dVector*)ptr, doDelete, null );
		}
		
		/// <summary>
		///<para>Provides read and write access to the x coordinate</para>
		///</summary>
		/// <value>
		///<para>System.Double</para>
		///</value>
		unsafe public double x{ 
			// Reads go through m_cptr, so they work on read-only wrappers; index 0 is x and index
			// 1 is y in the native layout.
			get{ return ((double*)m_cptr)[0]; }
			set{
ON_2dVector* ptr = m_ptr;
// Writing to a read-only wrapper throws ConstException instead of writing through a null pointer.
if( null==ptr ) throw new ConstException("On2dVector", "property_x");
((double*)ptr)[0] = value;
			}
		}

		/// <summary>
		///<para>Provides read and write access to the y coordinate</para>
		///</summary>
		/// <value>
		///<para>System.Double</para>
		///</value>
		unsafe public double y{ 
			get{ return ((double*)m_cptr)[1]; }
			set{
ON_2dVector* ptr = m_ptr;
if( null==ptr ) throw new ConstException("On2dVector", "property_y");
((double*)ptr)[1] = value;
			}
		}

		#region  Methods
		/// <summary>
		///<para>If you have an extremely long list of coordinates and are</para>
		///<para>being careful about heap fragmentation, then you could use</para>
		///<para>this static_cast to create on the stack, but the compiler</para>
		///<para>will make sure that nothing gets written into the x,y</para>
		///<para>accidentally.</para>
		///</summary>
		unsafe public static IOn2dVector UnitVector(int index)
		{
		// The result is a read-only wrapper around memory it does not own, so setters and mutating
		// methods on it throw ConstException.
		return new On2dVector(UnsafeNativeMethods.ON_2dVector_UnitVector(index), null);
		}

		unsafe public static On2dVector op_MultiplicationAssignment(On2dVector arg1, double arg2){
			// Mutates arg1 in place through m_ptr and returns the same instance, not a copy; a
			// read-only arg1 throws ConstException.
			if( null==arg1.m_ptr ) throw new ConstException("On2dVector", "op_MultiplicationAssignment");
			UnsafeNativeMethods.ON_2dVector_MulMemberEqu(arg1.m_ptr, arg2);
			return arg1;
		}

		unsafe public static On2dVector op_DivisionAssignment(On2dVector arg1, double arg2){
			if( null==arg1.m_ptr ) throw new ConstException("On2dVector", "op_DivisionAssignment");
			UnsafeNativeMethods.ON_2dVector_DivMemberEqu(arg1.m_ptr, arg2);
			return arg1;
		}

		unsafe public static On2dVector op_AdditionAssignment(On2dVector arg1, IOn2dVector arg2){
			On2dVector v1 = (On2dVector) arg2;
			if( null==arg1.m_ptr ) throw new ConstException("On2dVector", "op_AdditionAssignment");
			UnsafeNativeMethods.ON_2dVector_EquAddMember(arg1.m_ptr, v1.m_cptr);
			return arg1;
		}

		unsafe public static On2dVector op_SubtractionAssignment(On2dVector arg1, IOn2dVector arg2){
			On2dVector v1 = (On2dVector) arg2;
			if( null==arg1.m_ptr ) throw new ConstException("On2dVector", "op_SubtractionAssignment");
			UnsafeNativeMethods.ON_2dVector_EquSubMember(arg1.m_ptr, v1.m_cptr);
			return arg1;
		}

		unsafe public static double operator *(On2dVector arg1, IOn4dPoint arg2) 
		{
		ON_4dPoint* inPoint2 = ((On4dPoint)arg2).m_cptr;
		// The dot product uses the first two native coordinates of each operand.
		double rval = UnsafeNativeMethods.ON_2dVector_DotProduct2(arg1.m_cptr, inPoint2);
		return rval;
	}

	unsafe public static double operator *(On2dVector arg1, IOn2fVector arg2) 
	{
		ON_2fVector* inPoint2 = ((On2fVector)arg2).constNativePointer;
		double rval = UnsafeNativeMethods.ON_2dVector_DotProduct2(arg1.m_cptr, inPoint2);
		return rval;
	}

	unsafe public static double operator *(On2dVector arg1, IOn2dPoint arg2) 
	{
		ON_2dPoint* inPoint2 = ((On2dPoint)arg2).m_cptr;
		double rval = UnsafeNativeMethods.ON_2dVector_DotProduct2(arg1.m_cptr, inPoint2);
		return rval;
	}

	unsafe public static double operator *(On2dVector arg1, IOn2dVector arg2) 
	{
		ON_2dVector* inPoint2 = ((On2dVector)arg2).m_cptr;
		double rval = UnsafeNativeMethods.ON_2dVector_DotProduct2(arg1.m_cptr, inPoint2);
		return rval;
	}

	unsafe public static bool operator == (On2dVector arg1, IOn2dVector arg2) 
	{
		// Null checks come before the cast so that null == null is true and a null on one side is
		// false without touching native memory.
		if((object)arg1==null)  return (object)arg2==null;
			if((object)arg2==null)  return false;
		ON_2dVector* inVector2 = ((On2dVector)arg2).m_cptr;
		return UnsafeNativeMethods.ON_2dVector_EqualEqual2(arg1.m_cptr, inVector2);
	}

	public static bool operator != (On2dVector arg1, IOn2dVector arg2) 
	{
		return !(arg1 == arg2); 
	}

	unsafe public static bool operator <= (On2dVector arg1, IOn2dVector arg2) 
	{
		// Unlike ==, the ordering operators have no null check; a null on either side throws.
		ON_2dVector* inVector2 = ((On2dVector)arg2).m_cptr;
		return UnsafeNativeMethods.ON_2dVector_LessEqual(arg1.m_cptr, inVector2);
	}

	unsafe public static bool operator >= (On2dVector arg1, IOn2dVector arg2) 
	{
		ON_2dVector* inVector2 = ((On2dVector)arg2).m_cptr;
		return UnsafeNativeMethods.ON_2dVector_GreaterEqual(arg1.m_cptr, inVector2);
	}

	unsafe public static bool operator < (On2dVector arg1, IOn2dVector arg2) 
	{
		ON_2dVector* inVector2 = ((On2dVector)arg2).m_cptr;
		return UnsafeNativeMethods.ON_2dVector_Less(arg1.m_cptr, inVector2);
	}

	unsafe public static bool operator > (On2dVector arg1, IOn2dVector arg2) 
	{
		ON_2dVector* inVector2 = ((On2dVector)arg2).m_cptr;
		return UnsafeNativeMethods.ON_2dVector_Greater(arg1.m_cptr, inVector2);
	}

		/// <summary>
		///<para>true if no individual coordinate is unset or nan.</para>
		///</summary>
		unsafe public bool IsValid()
		{
		return UnsafeNativeMethods.ON_2dVector_IsValid(m_cptr);
		}

		/// <summary>
		///<para>Sets all coordinates.</para>
		///</summary>
		unsafe public void Set(double x, double y)
		{

		ON_2dVector* pConstThis = m_ptr;
		if( null==pConstThis ) throw new ConstException("On2dVector", "Set");
			UnsafeNativeMethods.ON_2dVector_Set2(pConstThis, x, y);
		}

		/// <summary>
		///<para>return the index of the coordinate with the maximum value.</para>
		///</summary>
		unsafe public int MaximumCoordinateIndex()
		{
		int rc = UnsafeNativeMethods.ON_2dVector_MaximumCoordinateIndex(m_cptr);
		return rc;
		}

		/// <summary>
		///<para>return the value of the maximum coordinate.</para>
		///</summary>
		unsafe public double MaximumCoordinate()
		{
		double rc = UnsafeNativeMethods.ON_2dVector_MaximumCoordinate(m_cptr);
		return rc;
		}

		/// <summary>
		///<para>return the index of the coordinate with the minimum value.</para>
		///</summary>
		unsafe public int MinimumCoordinateIndex()
		{
		int rc = UnsafeNativeMethods.ON_2dVector_MinimumCoordinateIndex(m_cptr);
		return rc;
		}

		/// <summary>
		///<para>return the value of the minimum coordinate.</para>
		///</summary>
		unsafe public double MinimumCoordinate()
		{
		double rc = UnsafeNativeMethods.ON_2dVector_MinimumCoordinate(m_cptr);
		return rc;
		}

		/// <summary>
		///<para>length*length (Euclidean norm squared).</para>
		///</summary>
		unsafe public double LengthSquared()
		{
		double rc = UnsafeNativeMethods.ON_2dVector_LengthSquared(m_cptr);
		return rc;
		}

		/// <summary>
		///<para>Length (Euclidean norm).</para>
		///</summary>
		unsafe public double Length()
		{
		double rc = UnsafeNativeMethods.ON_2dVector_Length(m_cptr);
		return rc;
		}

		/// <summary>
		///<para>WedgeProduct(A,B) = cross(A,B) = A.x*B.y - A.y*B.x</para>
		///<para>aka the determinate of the matrix:</para>
		///<para>   |A.x A.y|</para>
		///<para>   |B.x B.y|.</para>
		///</summary>
		unsafe public double WedgeProduct(IOn2dVector B)
		{
		ON_2dVector* inVector1 = ((On2dVector)B).m_cptr;
		double rc = UnsafeNativeMethods.ON_2dVector_WedgeProduct(m_cptr, inVector1);
		return rc;
		}

		/// <summary>
		///<para>Returns:</para>
		///<para>       1 : vectors are parallel</para>
		///<para>      -1 : vectors are anti-parallel</para>
		///<para>       0 : vectors are not parallel/antiparallel</para>
		///</summary>
		unsafe public int IsParallelTo(IOn2dVector other)
		{
		ON_2dVector* inVector1 = ((On2dVector)other).m_cptr;
		// 1.7453292519943295E-2 is one degree in radians (pi/180), the default angle tolerance.
		int rc = UnsafeNativeMethods.ON_2dVector_IsParallelTo1(m_cptr, inVector1, 1.7453292519943295E-2);
		return rc;
		}

		/// <summary>
		///<para>Returns:</para>
		///<para>       1 : vectors are parallel</para>
		///<para>      -1 : vectors are anti-parallel</para>
		///<para>       0 : vectors are not parallel/antiparallel</para>
		///</summary>
		unsafe public int IsParallelTo(IOn2dVector other, double angle_tolerance)
		{
		ON_2dVector* inVector1 = ((On2dVector)other).m_cptr;
		int rc = UnsafeNativeMethods.ON_2dVector_IsParallelTo1(m_cptr, inVector1, angle_tolerance);
		return rc;
		}

		/// <summary>
		///<para>returns true if vectors are perpendicular.</para>
		///</summary>
		unsafe public bool IsPerpendicularTo(IOn2dVector other)
		{
		ON_2dVector* inVector1 = ((On2dVector)other).m_cptr;
		// The same one-degree default tolerance as IsParallelTo.
		bool rc = UnsafeNativeMethods.ON_2dVector_IsPerpendicularTo1(m_cptr, inVector1, 1.7453292519943295E-2);
		return rc;
		}

		/// <summary>
		///<para>returns true if vectors are perpendicular.</para>
		///</summary>
		unsafe public bool IsPerpendicularTo(IOn2dVector other, double angle_tolerance)
		{
		ON_2dVector* inVector1 = ((On2dVector)other).m_cptr;
		bool rc = UnsafeNativeMethods.ON_2dVector_IsPerpendicularTo1(m_cptr, inVector1, angle_tolerance);
		return rc;
		}

		/// <summary>
		///<para>Sets all coordinates to zero.</para>
		///</summary>
		unsafe public void Zero()
		{

		ON_2dVector* pConstThis = m_ptr;
		if( null==pConstThis ) throw new ConstException("On2dVector", "Zero");
			UnsafeNativeMethods.ON_2dVector_Zero(pConstThis);
		}

		/// <summary>
		///<para>Destructive unit vector reversal.</para>
		///</summary>
		unsafe public void Reverse()
		{

		ON_2dVector* pConstThis = m_ptr;
		if( null==pConstThis ) throw new ConstException("On2dVector", "Reverse");
			UnsafeNativeMethods.ON_2dVector_Reverse(pConstThis);
		}

		/// <summary>
		///<para>Destructive unitization.  If length()>ON_ZERO_VECTOR_LENGTH,</para>
		///<para>the vector is unitized.  Othewise 2d-coordinates are set to</para>
		///<para>x=1,y=0.</para>
		///<para>Returns false if this = (0,0).</para>
		///<para>Returns true if the initial vector length is &gt; ON_ZERO_VECTOR_LENGTH.</para>
		///</summary>
		unsafe public bool Unitize()
		{

		ON_2dVector* pConstThis = m_ptr;
		if( null==pConstThis ) throw new ConstException("On2dVector", "Unitize");
		bool rc = UnsafeNativeMethods.ON_2dVector_Unitize(pConstThis);
		return rc;
		}

		/// <summary>
		///<para>true if vector is tiny</para>
		///</summary>
		unsafe public bool IsTiny()
		{
		// The default tiny tolerance is 1e-12.
		bool rc = UnsafeNativeMethods.ON_2dVector_IsTiny1(m_cptr, OnUtil.On_ZERO_TOLERANCE);
		return rc;
		}

		/// <summary>
		///<para>true if vector is tiny</para>
		///</summary>
		unsafe public bool IsTiny(double tiny_tol)
		{
		bool rc = UnsafeNativeMethods.ON_2dVector_IsTiny1(m_cptr, tiny_tol);
		return rc;
		}

		/// <summary>
		///<para>true if vector is zero</para>
		///</summary>
		unsafe public bool IsZero()
		{
		bool rc = UnsafeNativeMethods.ON_2dVector_IsZero(m_cptr);
		return rc;
		}

		/// <summary>
		///<para>Sets vector to be perpendicular to the input vector</para>
		///</summary>
		unsafe public bool PerpendicularTo(IOn2dPoint point0, IOn2dPoint point1)
		{

		ON_2dVector* pConstThis = m_ptr;
		if( null==pConstThis ) throw new ConstException("On2dVector", "PerpendicularTo");
		ON_2dPoint* inPoint2;
		ON_2dPoint* inPoint1 = ((On2dPoint)point0).m_cptr;
		inPoint2 = ((On2dPoint)point1).m_cptr;
		// point0 and point1 are read-only inputs; only this vector is overwritten.
		bool rc = UnsafeNativeMethods.ON_2dVector_PerpendicularTo2(pConstThis, inPoint1, inPoint2);
		return rc;
		}

		/// <summary>
		///<para>Sets vector to be perpendicular to the input vector</para>
		///</summary>
		unsafe public bool PerpendicularTo(IOn2dVector other)
		{

		ON_2dVector* pConstThis = m_ptr;
		if( null==pConstThis ) throw new ConstException("On2dVector", "PerpendicularTo");
		ON_2dVector* inVector1 = ((On2dVector)other).m_cptr;
		bool rc = UnsafeNativeMethods.ON_2dVector_PerpendicularTo1(pConstThis, inVector1);
		return rc;
		}

		/// <summary>
		///<para>Destructive vector.transform(ON_Xform)</para>
		///</summary>
		unsafe public void Transform(IOnXform arg1)
		{

		ON_2dVector* pConstThis = m_ptr;
		if( null==pConstThis ) throw new ConstException("On2dVector", "Transform");
		OnXform M = (OnXform)arg1;
			UnsafeNativeMethods.ON_2dVector_Transform(pConstThis, M.m_cptr);
		}

		/// <summary>
		///<para>Rotate vector CCW</para>
		///</summary>
		unsafe public void Rotate(double sin_angle, double cos_angle)
		{

		ON_2dVector* pConstThis = m_ptr;
		if( null==pConstThis ) throw new ConstException("On2dVector", "Rotate");
			UnsafeNativeMethods.ON_2dVector_RotateSinCos(pConstThis, sin_angle, cos_angle);
		}

		/// <summary>
		///<para>Rotate CCW in 2d</para>
		///</summary>
		unsafe public void Rotate(double angle)
		{

		ON_2dVector* pConstThis = m_ptr;
		if( null==pConstThis ) throw new ConstException("On2dVector", "Rotate");
			UnsafeNativeMethods.ON_2dVector_Rotate(pConstThis, angle);
		}

		#endregion

		#region MIROZO.OpenNURBS.IEquatable<IOn2dVector> Implementation
		unsafe public virtual bool Equals(IOn2dVector other)
		{
		if( null==other ) return false;
		// A non-null IOn2dVector that is not an On2dVector throws InvalidCastException instead of
		// returning false.
		On2dVector p = (On2dVector) other;
			return UnsafeNativeMethods.ON_2dVector_EqualEqual2(m_cptr, p.m_cptr);
		}
		#endregion

		#region System.Object Overrides
		public override bool Equals(object obj)
		{
		if( null==obj ) return false;
		IOn2dVector p = obj as IOn2dVector;
		// Objects that do not implement IOn2dVector are never equal; GetHashCode is not overridden
		// in this class.
		if( p!=null ) return Equals(p);
		return false;
		}

		unsafe public override string ToString(){
		double* ptr = (double*)m_cptr;
		// Formats as "x, y" using the current culture's number format.
		return String.Format("{0}, {1}", ptr[0], ptr[1]);
		}
		#endregion

		unsafe public virtual int CompareTo(IOn2dVector other)
		{
		// Any instance sorts after null.
		if( null==other ) return 1;
		On2dVector p = (On2dVector) other;
		// Less is checked first and Greater second; when neither holds the vectors compare as 0.
		if( UnsafeNativeMethods.ON_2dVector_Less(m_cptr, p.m_cptr) ) return -1;
		if( UnsafeNativeMethods.ON_2dVector_Greater(m_cptr, p.m_cptr) ) return 1;
		return 0;
		}

		protected virtual void Dispose(bool disposing)
		{
			if( disposing )
				MIROZO_OpenNURBS_IOn2dVector_Dispose();
			else
				MIROZO_OpenNURBS_IOn2dVector_DisposeFinalize();
		}

		public void Dispose()
		{
			Dispose(true);
			// The dispose helper already suppresses finalization; the second call changes nothing.
			System.GC.SuppressFinalize(this);
		}

		~On2dVector()
		{
			// Finalizer path: the delete runs only if the wrapper still owns the memory and the
			// process is not shutting down.
			Dispose(false);
		}
	}
}
