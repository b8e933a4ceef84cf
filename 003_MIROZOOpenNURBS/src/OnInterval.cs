using System;
using MIROZO.OpenNURBS.ValueTypes;

namespace MIROZO.OpenNURBS
{
	/// <summary>
	/// Class ON_Interval<para/>
	/// Public.<para/>
	/// ON_Interval is a closed 1 dimensional interval.
	/// </summary>
	public class OnInterval : IOnInterval, IDisposable
	{
		#region methods
		/// <summary>
		/// ctor from an interval value<para/>
		/// Public Constructor.
		/// </summary>
		/// <param name="arg1">(Interval)</param>
		public unsafe OnInterval ( Interval arg1 )
		{
			// The wrapper owns the block it allocates, so ReleaseNative will run the native
			// cleanup call and then free it. This is why the flag is set before allocation.
			m_bDoDelete = true;
			ON_Interval* ptr = (ON_Interval*)Module1.@new ( (uint)sizeof( ON_Interval ) );
		  try
		  {
        // The allocation is passed to the native call only when it is non-null, and that call's
        // result becomes m_ptr. If the call throws or yields null, m_ptr stays null and the
        // finally block frees the raw block, so a failed construction never leaks it.
        m_ptr = ( null != ptr ) ? Module1.ON_Interval_New( ptr, arg1.T0, arg1.T1 ) : null;
		  }
		  finally
		  {
		    // This test runs on both the normal path and the exception path. After a successful
		    // construction it finds m_ptr set and leaves the block alone, because the wrapper now
		    // owns it.
		    if ( null == m_ptr )
		      Module1.delete ( ptr );
		  }
      // m_cptr is copied only after the try block. Every read path goes through m_cptr, so a
      // failed construction leaves both pointers null rather than half set.
      m_cptr = m_ptr;
		}
		/// <summary>
		/// ctor from two parameters<para/>
		/// Public Constructor.
		/// </summary>
		/// <param name="t0">(double)</param>
		/// <param name="t1">(double)</param>
		public unsafe OnInterval ( double t0, double t1 )
		{
			m_bDoDelete = true;
			ON_Interval* ptr = (ON_Interval*)Module1.@new ( (uint)sizeof( ON_Interval ) );
		  try
		  {
        // This follows the same allocate, construct, free-on-failure pattern as the Interval
        // constructor, using the two ends in the order given. For example, (3, 1) is passed as 3
        // then 1.
        m_ptr = ( null != ptr ) ? Module1.ON_Interval_New( ptr, t0, t1 ) : null;
		  }
		  finally
		  {
		    if ( null == m_ptr )
		      Module1.delete ( ptr );
		  }
      m_cptr = m_ptr;
		}
		/// <summary>
		/// default ctor<para/>
		/// Public Constructor.
		/// </summary>
		public unsafe OnInterval ()
		{
			m_bDoDelete = true;
			ON_Interval* ptr = (ON_Interval*)Module1.@new ( (uint)sizeof( ON_Interval ) );
		  try
		  {
        // This overload passes only the pointer, so the starting end values come from the native
        // call, not from this code.
        m_ptr = ( null != ptr ) ? Module1.ON_Interval_New( ptr ) : null;
		  }
		  finally
		  {
		    if ( null == m_ptr )
		      Module1.delete ( ptr );
		  }
      m_cptr = m_ptr;
		}
		/// <summary>
		/// empty ctor<para/>
		/// Protected Constructor. Leaves the native pointers unset.
		/// </summary>
		/// <param name="s">(ValueType)</param>
		protected unsafe OnInterval ( System.ValueType s )
		{
      // This constructor leaves both pointers null and m_bDoDelete false. A subclass must attach
      // storage through SetNativePointers before any member that dereferences m_cptr is used.
      m_ptr = null;
      m_cptr = null;
		}
		/// <summary>simple ctor</summary>
		/// <param name="ptr">(native pointer, const access)</param>
		/// <param name="owner">(object)</param>
		internal unsafe OnInterval ( ON_Interval* ptr, object owner )
		{
			// This is a read-only view of memory owned elsewhere. m_ptr is null so every setter
			// and mutator throws ConstException, and m_bDoDelete is false so disposal never frees
			// the borrowed memory. The owner reference keeps the owning managed object reachable
			// while this view exists.
			m_cptr = ptr;
			m_ptr = null;
			m_bDoDelete = false;
			m_pOwnerObject = owner;
		}
		/// <summary>simple ctor</summary>
		/// <param name="ptr">(native pointer)</param>
		/// <param name="handleDelete">(bool)</param>
		internal unsafe OnInterval ( ON_Interval* ptr, bool handleDelete )
		{
			// The same pointer serves for both reading and writing. Whether disposal frees it
			// depends only on handleDelete.
			m_bDoDelete = handleDelete;
			m_ptr = ptr; m_cptr = ptr;
			m_pOwnerObject = null;
		}
		/// <summary>simple ctor</summary>
		/// <param name="ptr">(native pointer)</param>
		/// <param name="handleDelete">(bool)</param>
		/// <param name="owner">(object)</param>
		internal unsafe OnInterval( ON_Interval* ptr, bool handleDelete, object owner )
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr; m_cptr = ptr;
			m_pOwnerObject = owner;
		}
		/// <summary>simple Release<para/>Virtual</summary>
		internal virtual void ReleaseOwnership( )
		{
			// After this call, disposal clears the pointers but no longer frees the native object.
			// The caller or the current holder becomes responsible for freeing it.
			m_bDoDelete = false;
		}
		/// <summary>simple Reset Pointers</summary>
		internal unsafe void SetPointers( ON_Interval* cptr, ON_Interval* ptr )
		{
			m_cptr = cptr; m_ptr = ptr;
		}
		/// <summary>helper function - Only used managed m_ptr handle, DO NOT DELETE external pointers<para/>
		/// Protected Member.</summary>
		/// <param name="on">(bool)</param>
		protected void SetDoDeleteFlag( bool on )
		{
			m_bDoDelete = on;
		}
		/// <summary>helper function<para/>
		/// Protected Member.</summary>
		/// <param name="ptr">(IntPtr)</param>
		/// <param name="bConstOnly">(bool)</param>
		/// <returns>(bool)</returns>
		protected unsafe bool SetNativePointers( System.IntPtr ptr, bool bConstOnly )
		{
			// Pointers can be attached only once, to a wrapper that has neither pointer set. A
			// zero pointer or an already attached wrapper returns false and changes nothing.
			if ( null == m_cptr && null == m_ptr )
				if ( ptr != System.IntPtr.Zero )
				{
					m_cptr = (ON_Interval*)ptr.ToPointer();
					// With bConstOnly set, only m_cptr is filled. The wrapper can then be read but
					// every setter throws.
					if ( !bConstOnly )
						m_ptr = (ON_Interval*)ptr.ToPointer();
					return true;
				}
			return false;
		}
		/// <summary>sets the owning object</summary>
		/// <param name="owner">(object)</param>
		protected void SetOwnerReference( object owner )
		{
			m_pOwnerObject = owner;
		}
		/// <summary>Native pointer access (read only)<para/>
		/// Internal Method.</summary>
		/// <returns>(<see cref="IntPtr"/>)</returns>
		public unsafe System.IntPtr InternalPointer { get{ return new System.IntPtr(m_cptr); } }
    /// <summary>Wrap a native pointer</summary>
    /// <param name="ptr"> native pointer </param>
    /// <param name="isConst"> true can only have Const access, false gets to Set all properties </param>
    /// <param name="doDelete"> true you are responsible for deleting this object </param>
    /// <param name="owner"> object that owns or manages ptr </param>
    /// <returns></returns>
    public static unsafe OnInterval WrapNativePointer( System.IntPtr ptr,
      bool isConst, bool doDelete, object owner )
    {
      if ( ptr == System.IntPtr.Zero ) return null;
      // A const wrap ignores doDelete, keeps owner, and is never freed by this wrapper. A zero pointer
      // gives null rather than an empty wrapper.
      if ( isConst )
        return new OnInterval( (ON_Interval*)ptr.ToPointer( ), owner );
      else
        return new OnInterval( (ON_Interval*)ptr.ToPointer( ), doDelete, owner );
    }
    /// <summary>Wrap a native pointer</summary>
    /// <param name="ptr"> native pointer </param>
    /// <param name="isConst"> true can only have Const access, false gets to Set all properties </param>
    /// <param name="doDelete"> true you are responsible for deleting this object </param>
    /// <returns></returns>
    public static unsafe OnInterval WrapNativePointer( System.IntPtr ptr,
      bool isConst, bool doDelete )
    {
      if ( ptr == System.IntPtr.Zero ) return null;
      if ( isConst )
        return new OnInterval( (ON_Interval*)ptr.ToPointer( ), null );
      else
        return new OnInterval( (ON_Interval*)ptr.ToPointer( ), doDelete, null );
    }
		private unsafe void ReleaseNative ()
		{
		  ON_Interval* tthis;
		  tthis = m_ptr;
			// The native object is freed only when this wrapper has writable access, owns it, and
			// the process is not shutting down. Const views, where m_ptr is null, are never freed
			// here. The native cleanup call runs before delete.
			if ( tthis != null && m_bDoDelete && !Module1.g_InShutDown )
			{
				tthis = m_ptr;
				Module1.ON_Interval_Initialize ( tthis );
				Module1.delete ( tthis );
			}
			// The flag and both pointers are cleared even when nothing was freed. A second Dispose
			// therefore does nothing instead of freeing twice.
			m_bDoDelete = false;
			m_ptr = null; m_cptr = null;
			System.GC.SuppressFinalize(this);
		}
		/// <summary>
		/// This is the finalizer path. It does the same work as ReleaseNative but does not call
		/// SuppressFinalize.
		/// </summary>
		private unsafe void ReleaseNativeInFinalizer ()
		{
		  ON_Interval* tthis;
		  tthis = m_ptr;
			if ( tthis != null && m_bDoDelete && !Module1.g_InShutDown )
			{
				tthis = m_ptr;
				Module1.ON_Interval_Initialize ( tthis );
				Module1.delete ( tthis );
			}
			m_bDoDelete = false;
			m_ptr = null; m_cptr = null;
		}
		#endregion methods
		#region elements
		#region privates
		#endregion privates
		#region publics
    /// <summary>
    /// Default property read
    /// </summary>
    /// <param name="index1">(int)</param>
    /// <returns>(double)</returns>
    public unsafe double get_Item( int index1 )
    {
      // Unlike the m_t indexer, this path passes the index on without a range check.
      return Module1.ON_Interval_get_Item( m_cptr, index1 );
    }
    /// <summary>
    /// Default property write
    /// </summary>
    /// <param name="index1">(int)</param>
    /// <param name="arg">(double)</param>
    public unsafe void set_Item( int index1, double arg )
    {
      ON_Interval* tthis = m_ptr;
      if ( null == tthis )
        throw new ConstException( "OnInterval", "property_default" );
      *Module1.ON_Interval_set_Item( tthis, index1 ) = arg;
    }
    /// <summary>
    /// Interval end access, m_t[0] and m_t[1]
    /// </summary>
    /// <param name="index1">(int)</param>
    /// <returns>(double)</returns>
    [System.Runtime.CompilerServices.IndexerName("m_t")]
    public unsafe double this[int index1]
		{
    	get
    	{
				// The index is range-checked before the raw read, so only 0 and 1 are accepted.
				// The two ends are read as consecutive doubles at the start of the native object.
				if ( index1 < 0 || 1 < index1 )
					throw new System.IndexOutOfRangeException();
    	  return ((double*)m_cptr)[index1];
    	}
    	set
    	{
				// The const check comes before the range check. On a read-only view, an
				// out-of-range write reports ConstException rather than IndexOutOfRangeException.
				if ( m_ptr == null )
					throw new ConstException("OnInterval", "property_m_t");
				if ( index1 < 0 || 1 < index1 )
					throw new System.IndexOutOfRangeException();
    	  ((double*)m_ptr)[index1] = value;
    	}
    }
    #endregion publics
    #endregion elements
		#region operators
		/// <summary>Comparison Operator (!= )</summary>
    /// <param name="arg1">(<see cref="OnInterval"/>)</param>
		/// <param name="arg2">(<see cref="IOnInterval"/> arg2)</param>
		/// <returns>(bool)</returns>
		public static unsafe bool operator!= ( OnInterval arg1, IOnInterval arg2 )
		{
		  return !( arg1 == arg2 );
		}
		/// <summary>Comparison Operator (== )</summary>
    /// <param name="arg1">(<see cref="OnInterval"/>)</param>
		/// <param name="arg2">(<see cref="IOnInterval"/> arg2)</param>
		/// <returns>(bool)</returns>
		public static unsafe bool operator== ( OnInterval arg1, IOnInterval arg2 )
		{
      bool rc = false;
      // Two nulls compare equal. Exactly one null returns false without touching native memory.
      if ( null == (object)arg1 && null == (object)arg2 ) return true;
      if ( null != (object)arg1 && null != (object)arg2 )
      {
        // This cast throws InvalidCastException when arg2 is an IOnInterval that is not an
        // OnInterval.
        ON_Interval* ptrarg2 = ((OnInterval)arg2).m_cptr;
        rc = Module1.ON_Interval_op_Eq( arg1.m_cptr, ptrarg2 );
      }
      return rc;
		}
		#endregion operators
		// interface methods
		/// <summary>
		/// Destroy()
		/// Public Method
		/// </summary>
		/// <returns>(void)</returns>
		public unsafe void Destroy ()
		{
			// Mutating methods read m_ptr, not m_cptr, so a read-only view throws ConstException
			// before any native call.
			ON_Interval* tthis = m_ptr;
			if ( null == tthis )
				throw new ConstException( "OnInterval", "Destroy" );
			Module1.ON_Interval_Destroy( tthis );
		} // Destroy

		/// <summary>
		/// Set()
		/// Public Method
		/// </summary>
		/// <param name="t0">(double)</param>
		/// <param name="t1">(double)</param>
		/// <returns>(void)</returns>
		public unsafe void Set ( double t0
		                       , double t1 )
		{
			ON_Interval* tthis = m_ptr;
			if ( null == tthis )
				throw new ConstException( "OnInterval", "Set" );
			Module1.ON_Interval_Set( tthis, t0, t1 );
		} // Set

		/// <summary>
		/// ParameterAt()
		/// Public Method
		/// </summary>
		/// <param name="normalized_parameter">(double)</param>
		/// <returns>(double)</returns>
		public unsafe double ParameterAt ( double normalized_parameter )
		{
			// Read-only queries use m_cptr, so they work on const views as well.
			ON_Interval* tthis = m_cptr;

			return Module1.ON_Interval_ParameterAt( tthis, normalized_parameter );

		} // ParameterAt

		/// <summary>
		/// NormalizedParameterAt()
		/// Public Method
		/// </summary>
		/// <param name="interval_parameter">(double)</param>
		/// <returns>(double)</returns>
		public unsafe double NormalizedParameterAt ( double interval_parameter )
		{
			ON_Interval* tthis = m_cptr;

			return Module1.ON_Interval_NormalizedParameterAt( tthis, interval_parameter );

		} // NormalizedParameterAt

		/// <summary>
		/// Min()
		/// Public Method
		/// </summary>
		/// <returns>(double)</returns>
		public unsafe double Min ()
		{
			ON_Interval* tthis = m_cptr;

			return Module1.ON_Interval_Min( tthis );

		} // Min

		/// <summary>
		/// Max()
		/// Public Method
		/// </summary>
		/// <returns>(double)</returns>
		public unsafe double Max ()
		{
			ON_Interval* tthis = m_cptr;

			return Module1.ON_Interval_Max( tthis );

		} // Max

		/// <summary>
		/// Mid()
		/// Public Method
		/// </summary>
		/// <returns>(double)</returns>
		public unsafe double Mid ()
		{
			ON_Interval* tthis = m_cptr;

			return Module1.ON_Interval_Mid( tthis );

		} // Mid

		/// <summary>
		/// Length()
		/// Public Method
		/// </summary>
		/// <returns>(double)</returns>
		public unsafe double Length ()
		{
			ON_Interval* tthis = m_cptr;

			return Module1.ON_Interval_Length( tthis );

		} // Length

		/// <summary>
		/// IsIncreasing()
		/// Public Method
		/// </summary>
		/// <returns>(bool)</returns>
		public unsafe bool IsIncreasing ()
		{
			ON_Interval* tthis = m_cptr;

			return Module1.ON_Interval_IsIncreasing( tthis );

		} // IsIncreasing

		/// <summary>
		/// IsDecreasing()
		/// Public Method
		/// </summary>
		/// <returns>(bool)</returns>
		public unsafe bool IsDecreasing ()
		{
			ON_Interval* tthis = m_cptr;

			return Module1.ON_Interval_IsDecreasing( tthis );

		} // IsDecreasing

		/// <summary>
		/// IsInterval()
		/// Public Method
		/// </summary>
		/// <returns>(bool)</returns>
		public unsafe bool IsInterval ()
		{
			ON_Interval* tthis = m_cptr;

			return Module1.ON_Interval_IsInterval( tthis );

		} // IsInterval

		/// <summary>
		/// IsSingleton()
		/// Public Method
		/// </summary>
		/// <returns>(bool)</returns>
		public unsafe bool IsSingleton ()
		{
			ON_Interval* tthis = m_cptr;

			return Module1.ON_Interval_IsSingleton( tthis );

		} // IsSingleton

		/// <summary>
		/// IsEmptySet()
		/// Public Method
		/// </summary>
		/// <returns>(bool)</returns>
		public unsafe bool IsEmptySet ()
		{
			ON_Interval* tthis = m_cptr;

			return Module1.ON_Interval_IsEmptySet( tthis );

		} // IsEmptySet

		/// <summary>
		/// IsValid()
		/// Public Method
		/// </summary>
		/// <returns>(bool)</returns>
		public unsafe bool IsValid ()
		{
			ON_Interval* tthis = m_cptr;

			return Module1.ON_Interval_IsValid( tthis );

		} // IsValid

		/// <summary>
		/// MakeIncreasing()
		/// Public Method
		/// </summary>
		/// <returns>(bool)</returns>
		public unsafe bool MakeIncreasing ()
		{
			ON_Interval* tthis = m_ptr;
			if ( null == tthis )
				throw new ConstException( "OnInterval", "MakeIncreasing" );

			return Module1.ON_Interval_MakeIncreasing( tthis );

		} // MakeIncreasing

		/// <summary>
		/// Compare()
		/// Public Method
		/// </summary>
		/// <param name="other">(IOnInterval) (OnInterval)(ref)</param>
		/// <returns>(int)</returns>
		public unsafe int Compare ( IOnInterval other )
		{
			ON_Interval* tthis = m_cptr;
			// other must be a non-null OnInterval. A null value or any other IOnInterval
			// implementation throws at this cast.
			ON_Interval* pother = ( (OnInterval)other ).m_cptr;

			return Module1.ON_Interval_Compare( tthis, pother );

		} // Compare

		/// <summary>
		/// Includes()
		/// Public Method
		/// </summary>
		/// <param name="other">(IOnInterval) (OnInterval)(ref)</param>
		/// <returns>(bool)</returns>
		public unsafe bool Includes ( IOnInterval other )
		{
			ON_Interval* tthis = m_cptr;
			ON_Interval* pother = ( (OnInterval)other ).m_cptr;

			return Module1.ON_Interval_Includes( tthis, pother, false );

		} // Includes

		/// <summary>
		/// Includes()
		/// Public Method
		/// </summary>
		/// <param name="other">(IOnInterval) (OnInterval)(ref)</param>
		/// <param name="bProperSubSet">(bool)</param>
		/// <returns>(bool)</returns>
		public unsafe bool Includes ( IOnInterval other
		                            , bool bProperSubSet )
		{
			ON_Interval* tthis = m_cptr;
			ON_Interval* pother = ( (OnInterval)other ).m_cptr;

			return Module1.ON_Interval_Includes( tthis, pother, bProperSubSet );

		} // Includes

		/// <summary>
		/// Includes()
		/// Public Method
		/// </summary>
		/// <param name="t">(double)</param>
		/// <returns>(bool)</returns>
		public unsafe bool Includes ( double t )
		{
			ON_Interval* tthis = m_cptr;

			return Module1.ON_Interval_Includes( tthis, t, false );

		} // Includes

		/// <summary>
		/// Includes()
		/// Public Method
		/// </summary>
		/// <param name="t">(double)</param>
		/// <param name="bTestOpenInterval">(bool)</param>
		/// <returns>(bool)</returns>
		public unsafe bool Includes ( double t
		                            , bool bTestOpenInterval )
		{
			ON_Interval* tthis = m_cptr;

			return Module1.ON_Interval_Includes( tthis, t, bTestOpenInterval );

		} // Includes

		/// <summary>
		/// Reverse()
		/// Public Method
		/// </summary>
		/// <returns>(void)</returns>
		public unsafe void Reverse ()
		{
			ON_Interval* tthis = m_ptr;
			if ( null == tthis )
				throw new ConstException( "OnInterval", "Reverse" );
			Module1.ON_Interval_Reverse( tthis );
		} // Reverse

		/// <summary>
		/// Swap()
		/// Public Method
		/// </summary>
		/// <returns>(void)</returns>
		public unsafe void Swap ()
		{
			ON_Interval* tthis = m_ptr;
			if ( null == tthis )
				throw new ConstException( "OnInterval", "Swap" );
			Module1.ON_Interval_Swap( tthis );
		} // Swap

		/// <summary>
		/// Intersection()
		/// Public Method
		/// </summary>
		/// <param name="arg1">(IOnInterval) (OnInterval)(ref)</param>
		/// <param name="arg2">(IOnInterval) (OnInterval)(ref)</param>
		/// <returns>(bool)</returns>
		public unsafe bool Intersection ( IOnInterval arg1
		                                , IOnInterval arg2 )
		{
			ON_Interval* tthis = m_ptr;
			if ( null == tthis )
				throw new ConstException( "OnInterval", "Intersection" );
			// Both arguments are read through m_cptr, so read-only views are accepted as inputs.
			// Only this instance must be writable.
			ON_Interval* pa1 = ( (OnInterval)arg1 ).m_cptr;
			ON_Interval* pa2 = ( (OnInterval)arg2 ).m_cptr;

			return Module1.ON_Interval_Intersection( tthis, pa1, pa2 );

		} // Intersection

		/// <summary>
		/// Intersection()
		/// Public Method
		/// </summary>
		/// <param name="arg1">(IOnInterval) (OnInterval)(ref)</param>
		/// <returns>(bool)</returns>
		public unsafe bool Intersection ( IOnInterval arg1 )
		{
			ON_Interval* tthis = m_ptr;
			if ( null == tthis )
				throw new ConstException( "OnInterval", "Intersection" );
			ON_Interval* pa1 = ( (OnInterval)arg1 ).m_cptr;

			return Module1.ON_Interval_Intersection( tthis, pa1 );

		} // Intersection

		/// <summary>
		/// Union()
		/// Public Method
		/// </summary>
		/// <param name="arg1">(IOnInterval) (OnInterval)(ref)</param>
		/// <param name="arg2">(IOnInterval) (OnInterval)(ref)</param>
		/// <returns>(bool)</returns>
		public unsafe bool Union ( IOnInterval arg1
		                         , IOnInterval arg2 )
		{
			ON_Interval* tthis = m_ptr;
			if ( null == tthis )
				throw new ConstException( "OnInterval", "Union" );
			ON_Interval* pa1 = ( (OnInterval)arg1 ).m_cptr;
			ON_Interval* pa2 = ( (OnInterval)arg2 ).m_cptr;

			return Module1.ON_Interval_Union( tthis, pa1, pa2 );

		} // Union

		/// <summary>
		/// Union()
		/// Public Method
		/// </summary>
		/// <param name="arg1">(IOnInterval) (OnInterval)(ref)</param>
		/// <returns>(bool)</returns>
		public unsafe bool Union ( IOnInterval arg1 )
		{
			ON_Interval* tthis = m_ptr;
			if ( null == tthis )
				throw new ConstException( "OnInterval", "Union" );
			ON_Interval* pa1 = ( (OnInterval)arg1 ).m_cptr;

			return Module1.ON_Interval_Union( tthis, pa1 );

		} // Union

		/// <summary>
		/// will return false if testing for equality with null
		/// </summary>
		/// <param name="other">(IOnInterval) (OnInterval)(ref)</param>
		/// <returns>(bool)</returns>
		public virtual unsafe bool Equals ( IOnInterval other )
		{
			// Null returns false before the cast. A non-null IOnInterval that is not an OnInterval
			// still throws at the cast.
			if ( null == other ) return false;
			OnInterval t = (OnInterval)other;
			ON_Interval* tthis = m_cptr;
			ON_Interval* pother = t.m_cptr;

			return Module1.ON_Interval_op_Eq( tthis, pother );
		}
		// interface Object methods
		/// <summary>
		/// Equals()
		/// Public Method
		/// </summary>
		/// <param name="obj">(object)</param>
		/// <returns>(bool)</returns>
		public override bool Equals ( object obj )
		{
			// The "as" test screens out other types, so Equals(object) returns false for them
			// rather than throwing.
			return ( null != obj && ( obj as IOnInterval != null ) ) ? Equals( (IOnInterval) obj ) : false;
		}

		/// <summary>
		/// ToString()
		/// Public Method
		/// </summary>
		/// <returns>(string)</returns>
		public unsafe override string ToString ()
		{
			ON_Interval* tthis = m_cptr;
      // The two ends are formatted in stored order without reordering. For example, ends 3 and 1
      // print as "[3,1]".
      return System.String.Format( "[{0},{1}]", ((double*)tthis)[0], ((double*)tthis)[1] );
		}

		/// <summary>Compare this instance to a specified object and return an indication of their relative values.</summary>
		/// <param name="other">(IOnInterval) (OnInterval)(ref)</param>
		/// <returns>(int)</returns>
		public virtual unsafe int CompareTo ( IOnInterval other )
		{
			// Any instance sorts after null, so null comes first in an ascending sort.
			if ( null == other ) return 1;
			OnInterval t = (OnInterval)other;
			ON_Interval* tthis = m_cptr;
			ON_Interval* pother = t.m_cptr;

			return Module1.ON_Interval_Compare( tthis, pother );
		}
		
		/// <summary>Releases the native object</summary>
		/// <param name="bDisposing">(bool)</param>
		protected virtual void Dispose ( bool bDisposing )
		{
			// Both paths free the same way. The finalizer path skips SuppressFinalize because the
			// object is already being finalized.
			if ( bDisposing )
			{
				ReleaseNative ();
			}
			else
			{
				ReleaseNativeInFinalizer ();
			}
		}
		/// <summary>Releases the native object</summary>
		public void Dispose ()
		{
			Dispose ( true );
			System.GC.SuppressFinalize ( this );
		}

    #region data
    /// <summary>Native pointer, writable access<para/>
    /// Internal data element.</summary>
    internal unsafe ON_Interval* m_ptr;
    /// <summary>Native pointer access<para/>
    /// Internal data element.</summary>
    internal unsafe ON_Interval* m_cptr;
    /// <summary>Owning object ref, unmanaged object<para/>
    /// Internal data element.</summary>
    internal object m_pOwnerObject;
    /// <summary>True when this wrapper deletes the native object<para/>
    /// Internal data element.</summary>
    internal bool m_bDoDelete;
    #endregion data

		public unsafe OnInterval ParameterAt(IOnInterval normalized_interval)
		{
			OnInterval rc = new OnInterval();
			Module1.ON_Interval_ParameterAt(m_cptr, normalized_interval == null ? null : ((OnInterval)normalized_interval).m_cptr, rc.m_ptr);
			return rc;
		}

		public unsafe OnInterval NormalizedParameterAt(IOnInterval interval_parameter)
		{
			OnInterval rc = new OnInterval();
			Module1.ON_Interval_NormalizedParameterAt(m_cptr, interval_parameter == null ? null : ((OnInterval)interval_parameter).m_cptr, rc.m_ptr);
			return rc;
		}
	}
}
