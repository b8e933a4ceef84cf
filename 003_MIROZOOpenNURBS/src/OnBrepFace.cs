using System;
using System.Data;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  using ON = OnEnumerations;
  /// <summary>
  /// A BrepFace is an element of a b-rep corresponding to a OnSurface surface.
  /// </summary>
	public class OnBrepFace : OnSurfaceProxy, IOnBrepFace
	{
    /// <summary>
    /// m_ptr is null for const wrappers; writes check it and throw ConstException.
    /// </summary>
    internal unsafe ON_BrepFace* m_ptr;
    internal unsafe ON_BrepFace* m_cptr;

    internal unsafe OnBrepFace(ON_BrepFace* ptr, bool handleDelete, object owner) :
			base((ON_SurfaceProxy *)ptr, handleDelete, owner)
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
        if(!bSetPointersSuccess)
        {
          base.Dispose(true);
        }
      }
    }

    internal unsafe OnBrepFace(ON_BrepFace* ptr, object owner) :
			base((ON_SurfaceProxy *)ptr, owner)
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

		internal unsafe void SetPointers( ON_BrepFace* cptr, ON_BrepFace* ptr)
		{
			m_cptr = cptr;
			m_ptr = ptr;
			// Delegates the base pointer update so the surface-proxy level and its bases stay in
			// step with these fields.
			base.SetPointers((ON_SurfaceProxy *)cptr, (ON_SurfaceProxy *)ptr);
		}

		// This should mirror the function in the constructor so that derived classes
		// can get access to the native pointer that was allocated here
		[return: MarshalAs(UnmanagedType.I1)]
		protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.I1)] bool bConstOnly)
		{
			// Only fills an empty wrapper with a non-null ptr; bConstOnly leaves m_ptr null.
			if(m_cptr == null && m_ptr == null && ptr != System.IntPtr.Zero)
			{
				m_cptr = (ON_BrepFace *)ptr.ToPointer(); 
				if( !bConstOnly)
					m_ptr = (ON_BrepFace *)ptr.ToPointer(); 
				base.SetNativePointers( ptr, bConstOnly );
				return true;
			}

			return false;
		}

		public static unsafe OnBrepFace WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.I1)] bool isConst, [MarshalAs(UnmanagedType.I1)] bool doDelete, object owner)
		{
			if(ptr == System.IntPtr.Zero)
				return null;
			return (isConst) ? new OnBrepFace( (ON_BrepFace *)ptr.ToPointer(), owner ) : new OnBrepFace( (ON_BrepFace *)ptr.ToPointer(), doDelete, owner );
		}

		public static unsafe OnBrepFace WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.I1)] bool isConst, [MarshalAs(UnmanagedType.I1)] bool doDelete)
		{
			if(ptr == System.IntPtr.Zero)
				return null;
			return (isConst) ? new OnBrepFace( (ON_BrepFace *)ptr.ToPointer(), null ) : new OnBrepFace( (ON_BrepFace *)ptr.ToPointer(), doDelete, null );
		}

    #region ON AUTOPROPS

    /// <summary>
    /// Get Gets the index of this face in the Faces array
    /// Set Sets the index of this face in the Faces array
    /// </summary>
    public unsafe int m_face_index
    {
      get
      {
        return m_cptr->m_face_index;
      }
      set
      {
        ON_BrepFace* ptr = m_ptr;
        if (null == ptr)
          throw new ConstException("OnBrepFace", "property_m_face_index");

        ptr->m_face_index = value;
      }
    }

    unsafe IArrayint IOnBrepFace.LoopIndices
    {
      get
      {
        IArrayint array = new Arrayint((IntArrayNative*)&m_cptr->m_li, this);
        return array;
      }
    }
    /// <summary>
    /// indices of brep loops that outline this face. The outer boundary is in LoopIndices[0].
    /// Get Gets the array of loop indices
    /// </summary>
    public unsafe Arrayint LoopIndices
    {
      get
      {
        ON_BrepFace *ptr = m_ptr;
        if (null == ptr)
        {
          // On a const wrapper the array is wrapped read-only; otherwise it is wrapped writable
          // without deletion, because it lives inside the face.
          return new Arrayint((IntArrayNative*)&m_cptr->m_li, this);
        }

        return new Arrayint((IntArrayNative*)&ptr->m_li, false, this);
      }
    }

    /// <summary>
    /// Parent surface index. This is an index into the model's m_S[] array. 
    /// Get Gets the parent surface index
    /// Set Sets the parent surface index
    /// </summary>
    public unsafe int SurfaceIndex 
    {
      get
      {
        return m_cptr->m_si;
      }
      set
      {
        ON_BrepFace* ptr = m_ptr;
        if (null == ptr)
          throw new ConstException("OnBrepFace", "property_m_si");

        ptr->m_si = value;
      }
    }
    /// <summary>
    /// If true, then this face's surface normal should be reversed
    /// to get the B-rep's outward pointing surface normal
    /// Get Gets the flag value
    /// Set Sets the flag value
    /// </summary>
    public unsafe bool Reversed 
    {
      [return: MarshalAs(UnmanagedType.I1)]
      get
      {
        return m_cptr->m_bRev;
      }
      [param: MarshalAs(UnmanagedType.I1)]
      set
      {
        ON_BrepFace* ptr = m_ptr;
        if (null == ptr)
          throw new ConstException("OnBrepFace", "property_m_bRev");

        ptr->m_bRev = value;
      }
    }
    /// <summary>
    /// If m_face_material_channel > 0, then it identifies the"channel" of
    /// rendering information that defines the rendering material used
    /// to render the face.
    /// <para>Get Gets the material usage channel</para>
    /// <para>Set Sets the material usage channel</para>
    /// </summary>
    public unsafe int m_face_material_channel 
    {
      get
      {
        return m_cptr->m_face_material_channel;
      }
      set
      {
        ON_BrepFace* ptr = m_ptr;
        if (null == ptr)
          throw new ConstException("OnBrepFace", "property_m_face_material_channel");

        ptr->m_face_material_channel = value;
      }
    }

    public unsafe System.Guid m_face_uuid
    {
      get
      {
        // Copies the id out, so changing the returned Guid does not change the face.
        return OnObject.CopyFromON_UUID((IntPtr)(&((ON_BrepFace*)m_cptr)->m_uuid));
      }
    }
    #endregion ON AUTOPROPS



    #region ON PRIMITIVE METHODS

    public unsafe OnBrep Brep()
    {
      ON_Brep* rc = m_cptr->Brep();
      if( IntPtr.Zero==(IntPtr)rc ) return null;
      return new OnBrep( rc, false, this);
    }


    /// <summary>
    /// Deep copy through CopyFrom into a newly made native face that the returned wrapper deletes.
    /// A null input returns null.
    /// </summary>
    public static unsafe OnBrepFace op_Implicit( IOnBrepFace face )
    {
      if( face==null )return null;
      ON_BrepFace* source = ((OnBrepFace)face).m_cptr;
      ON_BrepFace* copy = ON_BrepFace.New();
      copy->CopyFrom(source);
      return new OnBrepFace( copy, true, null );
    }


    public unsafe OnBrepLoop Loop(int fli)
    {
      ON_BrepLoop* rc = m_cptr->Loop(fli);
      if( IntPtr.Zero==(IntPtr)rc ) return null;
      return new OnBrepLoop( rc, false, this);
    }


    public unsafe int LoopCount()
    {
      return m_cptr->LoopCount();
    }
    
    public unsafe OnBrepLoop OuterLoop()
    {
      ON_BrepLoop* rc = m_cptr->OuterLoop();
      if( IntPtr.Zero==(IntPtr)rc ) return null;
      return new OnBrepLoop( rc, false, this);
    }


    public unsafe OnBrepFaceSide FaceSide(int dir)
    {
      ON_BrepFaceSide* rc = m_cptr->FaceSide(dir);
      if( IntPtr.Zero==(IntPtr)rc ) return null;
      return new OnBrepFaceSide( rc, false, this);
    }

    /// <summary>
    /// Sets the parameter domain of a surface. 
    /// </summary>
    [return: MarshalAs(UnmanagedType.I1)]
    public unsafe bool SetDomain(IOnInterval udom, IOnInterval vdom)
    {
      ON_BrepFace* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnBrepFace", "SetDomain");

      ON_Interval* udomPtr = ((OnInterval)udom).m_cptr;
      ON_Interval* vdomPtr = ((OnInterval)vdom).m_cptr;
      // The intervals are passed by value from their const pointers.
      return ptr->SetDomain(*udomPtr, *vdomPtr);
    }

    /// <summary>
    /// Attaches a mesh to this surface.
    /// </summary>
    /// <param name="mt">
    /// Type of attached mesh.
    /// </param>
    /// <param name="mesh">
    /// Existing mesh. Object is "adopted" and user should not delete mesh.
    /// </param>
    /// <returns>Nonzero on success.  0 on failure.</returns>
    [return: MarshalAs(UnmanagedType.I1)]
    public unsafe bool SetMesh(OnEnumerations.mesh_type mt, OnMesh mesh)
    {
      ON_BrepFace* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnBrepFace", "SetMesh");

      bool rc;
      ON_Mesh *meshPtr = null;
      // A null mesh is passed as a null native pointer, which asks the face to attach no mesh of
      // this type.
      if (null != mesh)
      {
        // The writable pointer is used, so a const OnMesh is passed on as null.
        meshPtr = mesh.m_ptr;
      }
      rc = ptr->SetMesh((ON.mesh_type)mt, meshPtr);
      // On success the face adopts the mesh, so the wrapper must stop deleting it, or the native
      // mesh would be freed twice.
      if (rc && null != mesh)
        mesh.m_bDoDelete = false;
      return rc;
    }

    /// <summary>
    /// Get a mesh on this surface.
    /// </summary>
    /// <param name="mesh_type">
    /// Type of attached mesh.
    /// </param>
    /// <returns>IOnMesh. This is NOT a copy. The mesh is owned by the parent object.</returns>
    public unsafe IOnMesh Mesh(OnEnumerations.mesh_type mesh_type)
    {
      ON_Mesh* rc = m_cptr->Mesh((ON.mesh_type)mesh_type);
      if (IntPtr.Zero == (IntPtr)rc)
        return null;

      // The mesh stays owned by the face and is wrapped as const; it must not be used after the
      // face is destroyed.
      return new OnMesh( rc, this );
    }

    /// <summary>
    /// Destroy attached mesh on this surface
    /// </summary>
    /// <param name="mesh_type">
    /// Type of attached mesh.
    /// </param>
    public unsafe void DestroyMesh(OnEnumerations.mesh_type mesh_type)
    {
      ON_BrepFace* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnBrepFace", "DestroyMesh");

      // This overload always deletes the mesh.
      ptr->DestroyMesh((ON.mesh_type)mesh_type, true);
    }

    public unsafe void DestroyMesh(OnEnumerations.mesh_type mesh_type, [MarshalAs(UnmanagedType.I1)] bool bDeleteMesh )
    {
      ON_BrepFace* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnBrepFace", "DestroyMesh");

      // With bDeleteMesh false the mesh is only detached, and the caller must manage it
      // afterwards.
      ptr->DestroyMesh((ON.mesh_type)mesh_type, bDeleteMesh);
    }



    #region ON static_CLASSFUNCTIONS_AS_MEMBER_FUNCTIONS




    [return: MarshalAs(UnmanagedType.I1)]
		public unsafe bool TransformTrim(IOnXform xform)
    {
      ON_BrepFace* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnBrepFace", "TransformTrim");

      ON_Xform* xformPtr = ((OnXform)xform).m_cptr;
      return ptr->TransformTrim(xformPtr);
    }



    [return: MarshalAs(UnmanagedType.I1)]
		public unsafe bool ChangeSurface(int si)
    {
      ON_BrepFace* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnBrepFace", "ChangeSurface");

      return ptr->ChangeSurface(si);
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
    


		public unsafe OnBrepFace Duplicate()
    {
      ON_BrepFace* rc = m_cptr->Duplicate();
			if( IntPtr.Zero==(IntPtr)rc ) return null;
      // Duplicate allocates a new native face, so the wrapper deletes it.
      return new OnBrepFace (rc, true, null);
    }

    public static unsafe OnBrepFace Cast(OnObject from)
    {
      // Uses from.m_ptr, which is null on a const wrapper; const sources must go through
      // ConstCast.
      ON_BrepFace* rc = ON_BrepFace.Cast(from.m_ptr);
      if( IntPtr.Zero==(IntPtr)rc ) return null;
      return new OnBrepFace(rc, false, from);
    }

    public static unsafe IOnBrepFace ConstCast(IOnObject from)
    {
      ON_BrepFace* rc = ON_BrepFace.Cast(((OnObject)from).m_cptr);
      if( IntPtr.Zero==(IntPtr)rc ) return null;
      return new OnBrepFace(rc, from);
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
			// Only the pointer fields are cleared here; freeing the native object is left to
			// base.Dispose.
			m_cptr = null;
			m_ptr = null;
		}
		
		#endregion

		public unsafe OnCOMPONENT_INDEX ComponentIndex()
		{
			OnCOMPONENT_INDEX rc = new OnCOMPONENT_INDEX();
			Module1.ON_BrepFace_ComponentIndex(m_cptr, rc.m_ptr);
			return rc;
		}
	}
}
