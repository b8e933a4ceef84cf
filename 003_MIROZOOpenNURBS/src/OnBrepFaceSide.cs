using System;
using System.Data;
using System.Drawing;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// A BrepFaceSide is an element of a BrepFaceTopology Region.
  /// </summary>
	public partial class OnBrepFaceSide : OnObject, IOnBrepFaceSide
	{
    /// <summary>
    /// m_ptr is null for const wrappers; each setter throws ConstException when it is missing.
    /// </summary>
    internal unsafe ON_BrepFaceSide* m_ptr;
    internal unsafe ON_BrepFaceSide* m_cptr;

    internal unsafe OnBrepFaceSide(ON_BrepFaceSide* ptr, object owner) : base((ON_Object*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    internal unsafe OnBrepFaceSide(ON_BrepFaceSide* ptr, bool handleDelete, object owner) : base((ON_Object*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }


		/// <summary>
		/// Both this level and the OnObject level must be updated together so base calls see the
		/// same native object.
		/// </summary>
		internal unsafe void SetPointers( ON_BrepFaceSide* cptr, ON_BrepFaceSide* ptr)
		{
			m_cptr = cptr;
			m_ptr = ptr;
			base.m_cptr = (ON_Object *)cptr;
			base.m_ptr = (ON_Object *)ptr;
		}

		// This should mirror the function in the constructor so that derived classes
		// can get access to the native pointer that was allocated here
		[return: MarshalAs(UnmanagedType.I1)]
		protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.I1)] bool bConstOnly)
		{
			// Only fills an empty wrapper with a non-null ptr, and returns false otherwise.
			if(m_cptr == null && m_ptr == null && ptr != System.IntPtr.Zero)
			{
				m_cptr = (ON_BrepFaceSide *)ptr.ToPointer(); 
				if( !bConstOnly)
					m_ptr = (ON_BrepFaceSide *)ptr.ToPointer(); 
				base.SetNativePointers( ptr, bConstOnly );
				return true;
			}

			return false;
		}

		public static unsafe OnBrepFaceSide WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.I1)] bool isConst, [MarshalAs(UnmanagedType.I1)] bool doDelete, object owner)
		{
			if(ptr == System.IntPtr.Zero)
				return null;
			// A const wrap ignores doDelete.
			return (isConst) ? new OnBrepFaceSide( (ON_BrepFaceSide *)ptr.ToPointer(), owner ) : new OnBrepFaceSide( (ON_BrepFaceSide *)ptr.ToPointer(), doDelete, owner );
		}

		public static unsafe OnBrepFaceSide WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.I1)] bool isConst, [MarshalAs(UnmanagedType.I1)] bool doDelete)
		{
			if(ptr == System.IntPtr.Zero)
				return null;
			return (isConst) ? new OnBrepFaceSide( (ON_BrepFaceSide *)ptr.ToPointer(), null ) : new OnBrepFaceSide( (ON_BrepFaceSide *)ptr.ToPointer(), doDelete, null );
		}

    #region ON AUTOPROPS


    /// <summary>
    /// Get Gets the index of this face side
    /// Set Sets the index of this face side
    /// </summary>
    public unsafe int m_faceside_index 
    {
      get
      {
        return m_cptr->m_faceside_index;
      }
      set
      {
        ON_BrepFaceSide* ptr = m_ptr;
        if (null == ptr)
          throw new ConstException("OnBrepFaceSide", "property_m_faceside_index");

        ptr->m_faceside_index = value;
      }
    }

    #endregion ON AUTOPROPS



    #region ON PRIMITIVE METHODS

    public unsafe OnBrep Brep()
    {
      ON_Brep* rc = m_cptr->Brep();
      if( IntPtr.Zero==(IntPtr)rc ) return null;
      // Returned wrappers never delete the native object and take this face side as owner, so they
      // are valid only while the parent brep is alive.
      return new OnBrep( rc, false, this);
    }


    public unsafe OnBrepRegionTopology RegionTopology()
    {
      ON_BrepRegionTopology* rc = m_cptr->RegionTopology();
      if( IntPtr.Zero==(IntPtr)rc ) return null;
      return new OnBrepRegionTopology( rc, false, this);
    }


    public unsafe OnBrepRegion Region()
    {
      ON_BrepRegion* rc = m_cptr->Region();
      if( IntPtr.Zero==(IntPtr)rc ) return null;
      return new OnBrepRegion( rc, false, this);
    }


    public unsafe OnBrepFace Face()
    {
      ON_BrepFace* rc = m_cptr->Face();
      if( IntPtr.Zero==(IntPtr)rc ) return null;
      return new OnBrepFace( rc, false, this);
    }

		public unsafe int SurfaceNormalDirection()
		{
      // Read through m_cptr, so it works on const wrappers.
      return m_cptr->SurfaceNormalDirection();
		}
#region ON static_CLASSFUNCTIONS_AS_MEMBER_FUNCTIONS

    /// <summary>
    /// Region index.
    /// <para>
    /// Get Gets the region index</para>
    /// <para>Set Sets the region index</para>
    /// </summary>
    public unsafe int RegionIndex 
    {
      get
      {
        return m_cptr->m_ri;
      }
      set
      {
        ON_BrepFaceSide* ptr = m_ptr;
        if (null == ptr)
          throw new ConstException("OnBrepFaceSide", "property_m_ri");

        ptr->m_ri = value;
      }
    }

    /// <summary>
    /// Parent face index. This is an index into the model's m_F[] array. 
    /// Get Gets the parent face index
    /// Set Sets the parent face index
    /// </summary>
    public unsafe int FaceIndex 
    {
      get
      {
        return m_cptr->m_fi;
      }
      set
      {
        ON_BrepFaceSide* ptr = m_ptr;
        if (null == ptr)
          throw new ConstException("OnBrepFaceSide", "property_m_fi");

        ptr->m_fi = value;
      }
    }

    /// <summary>
    /// 1 if the surface normal and the region orientation are agree and
    /// -1 if the surface normal and the region orientation are not in agreement
    /// Get Gets the direction of the surface normal.
    /// Set Sets the direction of the surface normal.
    /// </summary>
    public unsafe int m_srf_dir 
    {
      get
      {
        // Expected to be 1 or -1; the setter does not check the value.
        return m_cptr->m_srf_dir;
      }
      set
      {
        ON_BrepFaceSide* ptr = m_ptr;
        if (null == ptr)
          throw new ConstException("OnBrepFaceSide", "property_m_srf_dir");

        ptr->m_srf_dir = value;
      }
    }
#endregion ON static_CLASSFUNCTIONS_AS_MEMBER_FUNCTIONS

		public unsafe OnBrepFaceSide Duplicate()
    {
      ON_BrepFaceSide* rc = m_cptr->Duplicate();
			if( IntPtr.Zero==(IntPtr)rc ) return null;
      // The duplicate is a new native object and this wrapper deletes it.
      return new OnBrepFaceSide (rc, true, null);
    }

    public static unsafe OnBrepFaceSide Cast(OnObject from)
    {
      // Goes through from.m_ptr, so a const source cannot be cast here and needs ConstCast.
      ON_BrepFaceSide* rc = ON_BrepFaceSide.Cast(from.m_ptr);
      if( IntPtr.Zero==(IntPtr)rc ) return null;
      return new OnBrepFaceSide(rc, false, from);
    }

    public static unsafe IOnBrepFaceSide ConstCast(IOnObject from)
    {
      // Reads through m_cptr, so this also works for const sources and returns a read-only
      // wrapper.
      ON_BrepFaceSide* rc = ON_BrepFaceSide.Cast(((OnObject)from).m_cptr);
      if( IntPtr.Zero==(IntPtr)rc ) return null;
      return new OnBrepFaceSide(rc, from);
    }
    #endregion ON PRIMITIVE METHODS

		#region IDisposable
		
		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if( disposing )
			{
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
			// Clears only the pointers; base.Dispose decides whether the native object is deleted.
			m_cptr = null;
			m_ptr = null;
		}
		
		#endregion
	}
}
