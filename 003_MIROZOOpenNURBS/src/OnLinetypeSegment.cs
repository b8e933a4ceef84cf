using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Class ON_LinetypeSegment
  /// Public
  /// </summary>
  public class OnLinetypeSegment : IOnLinetypeSegment
  {
    #region methods
    /// <summary>
    /// default ctor
    /// Public Constructor.
    /// </summary>
    public unsafe OnLinetypeSegment()
    {
      m_bDoDelete = true;
      ON_LinetypeSegment* ptr = (ON_LinetypeSegment*)Module1.@new( (uint)sizeof( ON_LinetypeSegment ) );
      try
      {
        // If the allocation is null or the native call fails, m_ptr stays null and the finally
        // block frees the raw block, so a failed constructor does not leak.
        m_ptr = ( null != ptr ) ? Module1.ON_LinetypeSegment_New( ptr ) : null;
      }
      finally
      {
	      if ( null == m_ptr )
          Module1.delete( ptr );
      }
      // m_cptr is set only after a successful construction, so a failure leaves both pointers
      // null.
      m_cptr = m_ptr;
    }
    /// <summary>
    /// empty ctor
    /// Protected Constructor. Leaves the native pointers unset.
    /// </summary>
    /// <param name="s">(ValueType)</param>
    protected unsafe OnLinetypeSegment( System.ValueType s )
    {
      m_ptr = null;
      m_cptr = null;
    }
    /// <summary>simple ctor</summary>
    /// <param name="ptr">(native pointer, const access)</param>
    /// <param name="owner">(object)</param>
    internal unsafe OnLinetypeSegment( ON_LinetypeSegment* ptr, object owner )
    {
      // This is a read-only, non-owning view. Setters throw because m_ptr is null, and Dispose
      // never frees the borrowed memory.
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }
    /// <summary>simple ctor</summary>
    /// <param name="ptr">(native pointer)</param>
    /// <param name="handleDelete">(bool)</param>
    internal unsafe OnLinetypeSegment( ON_LinetypeSegment* ptr, bool handleDelete )
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr; m_cptr = ptr;
      m_pOwnerObject = null;
    }
    /// <summary>simple ctor</summary>
    /// <param name="ptr">(native pointer)</param>
    /// <param name="handleDelete">(bool)</param>
    /// <param name="owner">(object)</param>
    internal unsafe OnLinetypeSegment( ON_LinetypeSegment* ptr, bool handleDelete, object owner )
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr; m_cptr = ptr;
      m_pOwnerObject = owner;
    }
    /// <summary>simple Release<para/>Virtual</summary>
    internal virtual void ReleaseOwnership( )
    {
      m_bDoDelete = false;
    }
    /// <summary>simple Reset Pointers</summary>
    internal unsafe void SetPointers( ON_LinetypeSegment* cptr, ON_LinetypeSegment* ptr )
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
      // Pointers are attached once only, to an unattached wrapper with a non-zero pointer.
      // Otherwise the call returns false and changes nothing.
      if ( null == m_cptr && null == m_ptr )
        if ( ptr != System.IntPtr.Zero )
        {
          m_cptr = (ON_LinetypeSegment*)ptr.ToPointer();
	      if ( !bConstOnly )
            m_ptr = (ON_LinetypeSegment*)ptr.ToPointer();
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
    /// <summary>Native internal ON_LinetypeSegment pointer<para/>
    /// Internal Method.</summary>
    /// <returns>(<see cref="IntPtr"/>)</returns>
    public unsafe System.IntPtr InternalPointer { get{ return new System.IntPtr(m_cptr); } }
    /// <summary>Wrap a native pointer</summary>
    /// <param name="ptr"> native pointer </param>
    /// <param name="isConst"> true can only have Const access, false gets to Set all properties </param>
    /// <param name="doDelete"> true you are responsible for deleting this object </param>
    /// <param name="owner"> object that owns or manages ptr </param>
    /// <returns></returns>
    public static unsafe OnLinetypeSegment WrapNativePointer( System.IntPtr ptr,
      bool isConst, bool doDelete, object owner )
    {
      if ( ptr == System.IntPtr.Zero ) return null;
      // A const wrap ignores doDelete, so the wrapper never frees that memory.
      if ( isConst )
        return new OnLinetypeSegment( (ON_LinetypeSegment*)ptr.ToPointer(), owner );
      else
        return new OnLinetypeSegment( (ON_LinetypeSegment*)ptr.ToPointer(), doDelete, owner );
    }
    /// <summary>Wrap a native pointer</summary>
    /// <param name="ptr"> native pointer </param>
    /// <param name="isConst"> true can only have Const access, false gets to Set all properties </param>
    /// <param name="doDelete"> true you are responsible for deleting this object </param>
    /// <returns></returns>
    public static unsafe OnLinetypeSegment WrapNativePointer( System.IntPtr ptr,
      bool isConst, bool doDelete )
    {
      if ( ptr == System.IntPtr.Zero ) return null;
      if ( isConst )
        return new OnLinetypeSegment( (ON_LinetypeSegment*)ptr.ToPointer(), null );
      else
        return new OnLinetypeSegment( (ON_LinetypeSegment*)ptr.ToPointer(), doDelete, null );
    }
    private unsafe void ReleaseNative ()
    {
      ON_LinetypeSegment* tthis = m_ptr;
			// Unlike OnInterval, no native cleanup call runs before delete; the block is simply
			// freed. Freeing happens only when this wrapper is writable, owns the object, and the
			// process is not shutting down.
			if ( tthis != null && m_bDoDelete && !Module1.g_InShutDown )
			{
			  tthis = m_ptr;
			  Module1.delete( tthis );
			}
			// Clearing the flag and pointers makes repeated Dispose calls harmless.
			m_bDoDelete = false;
			m_ptr = null; m_cptr = null;
			System.GC.SuppressFinalize( this );
    }
    private unsafe void ReleaseNativeInFinalizer ()
    {
      ON_LinetypeSegment* tthis = m_ptr;
			if ( tthis != null && m_bDoDelete && !Module1.g_InShutDown )
			{
			  tthis = m_ptr;
			  Module1.delete( tthis );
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
    /// m_length
    /// Public Property Get/Set
    /// </summary>
    /// <returns>(double)</returns>
    public unsafe double m_length
    {
      get
      {
        ON_LinetypeSegment* tthis = m_cptr;
        // m_length is read as the double at the very start of the native object.
        return *(double*)tthis;
      }
      set
      {
				// the ptr to 'this'
				ON_LinetypeSegment* tthis = m_ptr;
				if ( null == tthis )
					throw new ConstException( "OnLinetypeSegment", "property_m_length" );
				// inline-primitive
        *(double*)tthis = value;
      }
    }

    /// <summary>
    /// m_seg_type
    /// Public Property Get/Set
    /// </summary>
    /// <returns>(<see cref="IOnLinetypeSegment.eSegType"/>)</returns>
    public unsafe IOnLinetypeSegment.eSegType m_seg_type
    {
      get
      {
        ON_LinetypeSegment* tthis = m_cptr;
        // The segment type is stored as an int at byte offset 8 from the start of the native
        // object and cast to the enum. Any value written natively comes through unchanged, even
        // one the enum does not name.
        return (IOnLinetypeSegment.eSegType)( *(int*)( (byte*)tthis + 8 ) );
      }
      set
      {
				// the ptr to 'this'
				ON_LinetypeSegment* tthis = m_ptr;
				if ( null == tthis )
					throw new ConstException( "OnLinetypeSegment", "property_m_seg_type" );
				// inline-primitive
        *(int*)( (byte*)tthis + 8 ) = (int)value;
      }
    }
    #endregion publics
    #endregion elements
    #region operators
    /// <summary>Comparison Operator (!= )</summary>
    /// <param name="arg1">(<see cref="OnLinetypeSegment"/> )</param>
    /// <param name="arg2">(<see cref="IOnLinetypeSegment"/> )</param>
    /// <returns>(bool)</returns>
    [return: MarshalAs( UnmanagedType.U1 )]
    public static unsafe bool operator !=( OnLinetypeSegment arg1, IOnLinetypeSegment arg2 )
    {
      return !( arg1 == arg2 );
    }
    /// <summary>Comparison Operator (== )</summary>
    /// <param name="arg1">(<see cref="OnLinetypeSegment"/> )</param>
    /// <param name="arg2">(<see cref="IOnLinetypeSegment"/> )</param>
    /// <returns>(bool)</returns>
    [return: MarshalAs( UnmanagedType.U1 )]
    public static unsafe bool operator ==( OnLinetypeSegment arg1, IOnLinetypeSegment arg2 )
    {
      bool rc = false;
      // Two nulls are equal, and a single null gives false before any native call.
      if ( null == (object)arg1 && null == (object)arg2 ) return true;
      if ( null != (object)arg1 && null != (object)arg2 )
        // resolve to native struct/class equality operator
      {
	      // arg2 must be an OnLinetypeSegment. Any other IOnLinetypeSegment throws at this cast.
	      ON_LinetypeSegment* ptrarg2 = ((OnLinetypeSegment)arg2).m_cptr;
	      rc = Module1.ON_LinetypeSegment_op_Eq( arg1.m_cptr, ptrarg2 );
      }
      return rc;
    }
    #endregion operators
    // interface methods
    /// <summary>
    /// Dump()
    /// Public Method
    /// </summary>
    /// <param name="arg1">(CRhinoTextLog)(OnTextLog)(ref)</param>
    /// <returns>(void)</returns>
    public unsafe void Dump( ref OnTextLog arg1 )
    {
      ON_LinetypeSegment* tthis = m_cptr;
      // arg1 is dereferenced directly, so a null OnTextLog throws before the native call. The
      // segment is read through m_cptr, so read-only views can be dumped.
      Module1.ON_LinetypeSegment_Dump( tthis, arg1.m_ptr );
    } // Dump
    /// <summary>Releases the native object</summary>
    /// <param name="bDisposing">(bool)</param>
    protected virtual void Dispose( bool bDisposing )
    {
      if ( bDisposing )
      {
	      ReleaseNative();
      }
      else
      {
	      ReleaseNativeInFinalizer();
      }
    }

    /// <summary>Releases the native object</summary>
    public void Dispose()
    {
      Dispose( true );
		  System.GC.SuppressFinalize ( this );
    }

    #region data
    /// <summary>Native pointer, writable access<para/>
    /// Internal data element.</summary>
    internal unsafe ON_LinetypeSegment* m_ptr;
    /// <summary>Native pointer access<para/>
    /// Internal data element.</summary>
    internal unsafe ON_LinetypeSegment* m_cptr;
    /// <summary>Owning object ref, unmanaged object<para/>
    /// Internal data element.</summary>
    internal object m_pOwnerObject;
    /// <summary>True when this wrapper deletes the native object<para/>
    /// Internal data element.</summary>
    internal bool m_bDoDelete;
    #endregion data
  }
}
