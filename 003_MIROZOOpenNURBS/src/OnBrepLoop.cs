/*
 * Wraps a native brep loop behind two pointers: m_cptr is always set and serves every read, while
 * m_ptr is set only for writable wrappers, and each setter or mutating method throws
 * ConstException when it is null. Constructors, SetPointers, SetNativePointers and
 * WrapNativePointer decide which pointers are set, and whether the base object deletes the native
 * loop. Navigation methods return new wrappers that do not delete what they wrap and keep this
 * loop as their owner. Duplicate and op_Implicit return wrappers that delete their native loop and
 * have no owner. Dispose clears both pointers before the base releases its own state.
 */
using System;
using System.Data;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// A BrepLoop is an element of a BrepFace boundary.
  /// </summary>
	public class OnBrepLoop : OnGeometry, IOnBrepLoop
	{
    internal unsafe ON_BrepLoop* m_ptr;
    internal unsafe ON_BrepLoop* m_cptr;

    /// <summary>
    /// Writable wrapper: both pointers refer to the same native loop, and handleDelete tells the
    /// base whether disposal deletes it.
    /// </summary>
    internal unsafe OnBrepLoop(ON_BrepLoop* ptr, bool handleDelete, object owner) :
			base((ON_Geometry *)ptr, handleDelete, owner)
    {
      bool bSetPointersSuccess = false;
      try
      {
        m_ptr = ptr;
        m_cptr = ptr;

        bSetPointersSuccess = true;
      }
      finally
      {
        // If the fields were not all set, the base is disposed here so a half-built wrapper does
        // not keep its native pointer.
        if(!bSetPointersSuccess)
        {
          base.Dispose(true);
        }
      }
    }

    /// <summary>
    /// Read-only wrapper: m_ptr stays null, so every setter and mutating method throws
    /// ConstException.
    /// </summary>
    internal unsafe OnBrepLoop(ON_BrepLoop* ptr, object owner) :
			base((ON_Geometry *)ptr, owner)
    {
      bool bSetPointersSuccess = false;
      try
      {
        m_cptr = ptr;
        m_ptr = null;

        bSetPointersSuccess = true;
      }
      finally
      {
        if(!bSetPointersSuccess)
        {
          base.Dispose(true);
        }
      }
    }

		/// <summary>
		/// Same-named fields exist at each class level, so the geometry-level and object-level
		/// copies are written separately through base and a cast; leaving one out would make the
		/// levels see different pointers.
		/// </summary>
		internal unsafe void SetPointers( ON_BrepLoop* cptr, ON_BrepLoop* ptr)
		{
			m_cptr = cptr;
			m_ptr = ptr;
			base.m_cptr = (ON_Geometry *)cptr;
			base.m_ptr = (ON_Geometry *)ptr;
			((OnObject)this).m_cptr = (ON_Object *)cptr;
			((OnObject)this).m_ptr = (ON_Object *)ptr;
		}

		// This should mirror the function in the constructor so that derived classes
		// can get access to the native pointer that was allocated here
		[return: MarshalAs(UnmanagedType.I1)]
		protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.I1)] bool bConstOnly)
		{
			// Succeeds only once, on a wrapper with no pointers yet; a second call, or a zero
			// pointer, returns false and changes nothing.
			if(m_cptr == null && m_ptr == null && ptr != System.IntPtr.Zero)
			{
				m_cptr = (ON_BrepLoop *)ptr.ToPointer(); 
				// With bConstOnly true, m_ptr stays null and the wrapper is read-only.
				if( !bConstOnly)
					m_ptr = (ON_BrepLoop *)ptr.ToPointer(); 
				base.SetNativePointers( ptr, bConstOnly );
				return true;
			}

			return false;
		}

		public static unsafe OnBrepLoop WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.I1)] bool isConst, [MarshalAs(UnmanagedType.I1)] bool doDelete, object owner)
		{
			// A zero pointer gives null rather than an empty wrapper.
			if(ptr == System.IntPtr.Zero)
				return null;
			// A const wrap ignores doDelete and keeps the owner.
			return (isConst) ? new OnBrepLoop( (ON_BrepLoop *)ptr.ToPointer(), owner ) : new OnBrepLoop( (ON_BrepLoop *)ptr.ToPointer(), doDelete, owner );
		}

		public static unsafe OnBrepLoop WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.I1)] bool isConst, [MarshalAs(UnmanagedType.I1)] bool doDelete)
		{
			if(ptr == System.IntPtr.Zero)
				return null;
			return (isConst) ? new OnBrepLoop( (ON_BrepLoop *)ptr.ToPointer(), null ) : new OnBrepLoop( (ON_BrepLoop *)ptr.ToPointer(), doDelete, null );
		}

    #region ON AUTOPROPS

    /// <summary>
    /// Get Gets the index of this loop in the Loops array
    /// Set Sets the index of this loop in the Loops array
    /// </summary>
    public unsafe int m_loop_index
    {
      get
      {
        return m_cptr->m_loop_index;
      }
      set
      {
        ON_BrepLoop* ptr = m_ptr;
        if (null == ptr)
          throw new ConstException("OnBrepLoop", "property_m_loop_index");

        ptr->m_loop_index = value;
      }
    }

    /// <summary>
    /// Through the interface the array is always built on the const pointer, even for a writable
    /// wrapper.
    /// </summary>
    unsafe IArrayint IOnBrepLoop.TrimIndices
    {
      get
      {
        return new Arrayint((IntArrayNative*)&m_cptr->m_ti, this);
      }
    }
    /// <summary>
    /// Get Gets the array of trim indices
    /// </summary>
    public unsafe Arrayint TrimIndices
    {
      get
      {
        // A const wrapper gets an array built with the two-argument constructor; a writable one
        // passes false and this loop as owner.
        ON_BrepLoop* ptr = m_ptr;
        if (null == ptr)
        {
          return new Arrayint((IntArrayNative*)&m_cptr->m_ti, this);
        }

        return new Arrayint((IntArrayNative*)&ptr->m_ti, false, this);
      }
    }

    /// <summary>
    ///  Get Gets the type (outer, inner, unknown)
    ///  Set Sets the type (outer, inner, unknown)
    /// </summary>
    public unsafe IOnBrepLoop.TYPE m_type 
    {
      get
      {
        // The enums are converted by their underlying values, so the two enum types must keep
        // matching values.
        return (IOnBrepLoop.TYPE)m_cptr->m_type;
      }
      set
      {
        ON_BrepLoop* ptr = m_ptr;
        if (null == ptr)
          throw new ConstException("OnBrepLoop", "property_m_type");

        ptr->m_type = (ON_BrepLoop.TYPE)value;
      }
    }
    /// <summary>
    /// Index of the face to which this loop belongs
    /// Get Gets the index of the parent face
    /// Set Sets the index of the parent face
    /// </summary>
    public unsafe int FaceIndex 
    {
      get
      {
        return m_cptr->m_fi;
      }
      set
      {
        ON_BrepLoop* ptr = m_ptr;
        if (null == ptr)
          throw new ConstException("OnBrepLoop", "property_m_fi");

        ptr->m_fi = value;
      }
    }

    unsafe IOnBoundingBox IOnBrepLoop.m_pbox
    {
      get
      {
        return new OnBoundingBox(&m_cptr->m_pbox, this);
      }
    }

    /// <summary>
    /// Get Gets an axis-aligned bounding box of the loop geometry
    /// </summary>
    public unsafe OnBoundingBox m_pbox
    {
      get
      {
        // As with TrimIndices, the box wrapper's form depends on whether this loop is writable.
        ON_BrepLoop* ptr = m_ptr;
        if (null == ptr)
        {
          return new OnBoundingBox(&m_cptr->m_pbox, this);
        }

        return new OnBoundingBox(&ptr->m_pbox, false, this);
      }
    }

    #endregion ON AUTOPROPS



    #region ON PRIMITIVE METHODS

    public unsafe OnBrep Brep()
    {
      // A null native result becomes null; otherwise the wrapper does not delete the native object
      // and keeps this loop as owner.
      ON_Brep* rc = m_cptr->Brep();
      if (IntPtr.Zero==(IntPtr)rc)
        return null;
      return new OnBrep( rc, false, this);
    }



    public unsafe OnBrepFace Face()
    {
      ON_BrepFace* rc = m_cptr->Face();
      if (IntPtr.Zero == (IntPtr)rc)
        return null;
      return new OnBrepFace( rc, false, this);
    }



    public unsafe OnBrepTrim Trim(int lti)
    {
      ON_BrepTrim* rc = m_cptr->Trim(lti);
      if (IntPtr.Zero == (IntPtr)rc)
        return null;
      return new OnBrepTrim( rc, false, this );
    }


#region ON static_CLASSFUNCTIONS_AS_MEMBER_FUNCTIONS


    /// <summary>
    /// Builds a new native loop with New, fills it with CopyFrom from the source's const pointer,
    /// and wraps it with deletion on and no owner. The result does not depend on the source
    /// wrapper's lifetime. An IOnBrepLoop that is not an OnBrepLoop fails the cast.
    /// </summary>
    public static unsafe OnBrepLoop op_Implicit( IOnBrepLoop loop )
    {
      if( loop==null )return null;
      ON_BrepLoop* source = ((OnBrepLoop)loop).m_cptr;
      ON_BrepLoop* copy = ON_BrepLoop.New();
      copy->CopyFrom(source);
      return new OnBrepLoop( copy, true, null );
    }

    public unsafe int TrimCount()
    {
      return m_cptr->TrimCount();
    }

		public unsafe int IndexOfTrim( IOnBrepTrim trim )
		{
			// The trim's const pointer is passed to the native loop, so a read-only trim wrapper
			// is accepted.
			ON_BrepTrim* trimPtr = ((OnBrepTrim)trim).m_cptr;
      return m_cptr->IndexOfTrim(trimPtr);
		}

		public unsafe int SurfaceIndexOf()
		{
      return m_cptr->SurfaceIndexOf();
		}

		public unsafe IOnSurface SurfaceOf()
		{
      ON_Surface* rc = m_cptr->SurfaceOf();
			if (IntPtr.Zero == (IntPtr)rc)
				return null;
      return new OnSurface(rc, this);
		}

    [return: MarshalAs(UnmanagedType.I1)]
		public unsafe bool TransformTrim(IOnXform xform)
    {
      ON_BrepLoop* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnBrepLoop", "TransformTrim");

      // Only this loop must be writable; the transform is read through its const pointer.
      ON_Xform* xformPtr = ((OnXform)xform).m_cptr;
      return ptr->TransformTrim(xformPtr);
    }

		public unsafe OnBrepLoop Duplicate()
    {
      ON_BrepLoop* rc = m_cptr->Duplicate();
			if( IntPtr.Zero==(IntPtr)rc ) return null;
      // The copy belongs to the new wrapper, which deletes it and has no owner.
      return new OnBrepLoop (rc, true, null);
    }

    public static unsafe OnBrepLoop Cast(OnObject from)
    {
      // Uses the source's writable pointer and returns a writable wrapper owned by from; ConstCast
      // uses the const pointer and returns a read-only wrapper.
      ON_BrepLoop* rc = ON_BrepLoop.Cast(from.m_ptr);
      if( IntPtr.Zero==(IntPtr)rc ) return null;
      return new OnBrepLoop(rc, false, from);
    }

    public static unsafe IOnBrepLoop ConstCast(IOnObject from)
    {
      ON_BrepLoop* rc = ON_BrepLoop.Cast(((OnObject)from).m_cptr);
      if( IntPtr.Zero==(IntPtr)rc ) return null;
      return new OnBrepLoop(rc, from);
    }
#endregion ON static_CLASSFUNCTIONS_AS_MEMBER_FUNCTIONS

    #endregion ON PRIMITIVE METHODS

		#region IDisposable
		
		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if( disposing )
			{
				// The finally ensures base.Dispose(true) runs after the pointers are cleared.
				try
				{
					DisposeNativePointer();
				}
				finally
				{
					base.Dispose( true );
				}
			}
			else
				base.Dispose(false);
		}
		
		private unsafe void DisposeNativePointer()
		{
			m_cptr = null;
			m_ptr = null;
		}
		
		#endregion
  }
}
