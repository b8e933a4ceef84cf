using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Rhino meshing engines have many parameters - this class collects them all in one place
  /// </summary>
  public class OnMeshParameters : IDisposable, IOnMeshParameters
  {
    /// <summary>
    /// Non-Const pointer to native unmanaged ON_MeshParameters class instance.
    /// </summary>
    internal unsafe ON_MeshParameters* m_ptr;
    /// <summary>
    /// Const pointer to native unmanaged ON_MeshParameters class instance.
    /// </summary>
    internal unsafe ON_MeshParameters* m_cptr;
    /// <summary>
    /// Managed C# object that must not be destructed
    ///     as long as this instance requires the native 
    ///     unmanaged counterpart.
    /// </summary>
    internal object m_pOwnerObject;
    /// <summary>
    /// If true, m_ptr will be deleted when this instance is disposed
    /// </summary>
    internal bool m_bDoDelete;

    #region native class constructors/destructor
    /// <summary>
    /// Constructs a C# instance and native unmanaged ON_MeshParameters class instance.
    /// </summary>
    /// <remarks>
    /// see Dispose()
    /// </remarks>
    public unsafe OnMeshParameters()
    {
      // Ownership is claimed before allocation, so disposal deletes the native object this
      // constructor creates.
      m_bDoDelete = true;
      // The block is 104 bytes. The last field read below is the int at offset 96, so the block
      // must stay at least 100 bytes.
      ON_MeshParameters* mem = (ON_MeshParameters*)Module1.@new(104U);
      bool success = false;
      try
      {
        // A null from allocation leaves m_ptr null. The instance then behaves as read-only and
        // every setter throws ConstException.
        if(mem != null)
          m_ptr = Module1.ON_MeshParameters_New(mem);
        success = true;
      }
      finally
      {
        // If the native constructor throws, the raw block is freed here, because m_ptr was never
        // assigned and Dispose could not reach it.
        if(!success)
          Module1.delete(mem);
      }
      // An owned instance reads through the same pointer it writes through.
      m_cptr = m_ptr;
    }

    /// <summary>
    /// This constructor does not construct a native unmanaged ON_MeshParameters class instance.
    /// </summary>
    /// <remarks>
    /// see Dispose()
    /// </remarks>
    protected unsafe OnMeshParameters(System.ValueType s)
    {
      // Leaves both pointers null so a subclass can attach a native object later through
      // SetNativePointers, which only succeeds while both are null.
      m_ptr = null;  // mark uninitialized ... only for sub class use
      m_cptr = null;
    }

    /// <summary>
    /// This constructor does not construct a native unmanaged ON_MeshParameters class instance.
    /// </summary>
    internal unsafe OnMeshParameters(ON_MeshParameters* ptr, object owner) // with Owner 
    {
      // Read-only wrapper: m_ptr stays null, so every setter and mutating method throws
      // ConstException. Dispose never deletes it, because deletion goes through m_ptr.
      m_cptr = ptr;   // const pointer to native m_object
      m_ptr = null;  // mark uninitialized ... only for sub class use
      m_bDoDelete = false;  
      // Keeps the managed owner reachable so the native object it holds outlives this wrapper.
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// This constructor does not construct a native unmanaged ON_MeshParameters class instance.
    /// </summary>
    internal unsafe OnMeshParameters(ON_MeshParameters* ptr, [MarshalAs(UnmanagedType.I1)] bool handleDelete)
    {
      // With handleDelete false, the native object belongs to someone else and Dispose only clears
      // the pointers.
      m_bDoDelete = handleDelete;
      m_ptr = ptr;   // non-const pointer to native m_object
      m_cptr = ptr;  // const pointer to native m_object
      m_pOwnerObject = null;
    }

    /// <summary>
    /// This constructor does not construct a native unmanaged ON_MeshParameters class instance.
    /// </summary>
    internal unsafe OnMeshParameters(ON_MeshParameters* ptr, [MarshalAs(UnmanagedType.I1)] bool handleDelete, object owner) // with Owner 
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;   // non-const pointer to native m_object
      m_cptr = ptr;  // const pointer to native m_object
      m_pOwnerObject = owner;    
    }
    #endregion

    #region class tools for internal use
    /// <summary>
    /// After this call, Dispose only drops the pointers and the native object must be freed by
    /// whoever takes it over.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      this.m_bDoDelete = false;
    }

    /// <summary>
    /// Passing null for ptr makes the wrapper read-only while still allowing reads through cptr.
    /// </summary>
    internal unsafe void SetPointers(ON_MeshParameters* cptr, ON_MeshParameters* ptr)
    {
      m_cptr = cptr;   // const pointer to native m_object
      m_ptr = ptr;   // non-const pointer to native m_object
    }

    /// <summary>
    /// Derived classes may need to change the m_bDoDelete flag
    /// </summary>
    protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.I1)] bool on)
    {
      m_bDoDelete = on;
    }

    /// <summary>
    /// Succeeds only once, on a wrapper whose pointers are both null and with a non-zero ptr. It
    /// returns false otherwise and leaves the existing pointers untouched.
    /// </summary>
    [return:MarshalAs(UnmanagedType.I1)] protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.I1)] bool bConstOnly)
    {
      if( null == m_cptr && null == m_ptr && ptr!=IntPtr.Zero )
      {
        m_cptr = (ON_MeshParameters*)ptr.ToPointer();
        if( !bConstOnly )
          m_ptr = (ON_MeshParameters*)ptr.ToPointer();
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(object owner)
    {
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Exposes the const pointer, so a read-only wrapper still yields its native address. A
    /// disposed wrapper yields IntPtr.Zero.
    /// </summary>
    public unsafe IntPtr InternalPointer
    {
      get
      {
        IntPtr ptr = new IntPtr(m_cptr);
        return ptr;
      }
    }

    #endregion
    #region IDisposable
    private unsafe void NonVirtualDispose()
    {
      ON_MeshParameters* ptr = m_ptr;
      // Deletion keys off m_ptr. A const-only wrapper is therefore never deleted, even if
      // m_bDoDelete were true.
      if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
      {
        // Avoid Opennurbs function calls after a program's
        // DLL_PROCESS_DETACH.
        ON_MeshParameters* tmp = ptr;
        // Runs the native destructor before freeing the raw block, mirroring the separate
        // allocation and construction in the constructor.
        Module1.ON_MeshParameters_Dtor(tmp);
        Module1.delete(tmp);
      }
      // Clearing the flag and both pointers makes a second Dispose a no-op rather than a double
      // delete.
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
      GC.SuppressFinalize(this);
    }

    /// <summary>
    /// Same teardown as NonVirtualDispose without suppressing finalization, used on the
    /// Dispose(false) path.
    /// </summary>
    private unsafe void NonVirtualDispose1()
    {
      ON_MeshParameters* ptr = m_ptr;
      if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
      {
        // Avoid Opennurbs function calls after a program's
        // DLL_PROCESS_DETACH.
        ON_MeshParameters* tmp = ptr;
        Module1.ON_MeshParameters_Dtor(tmp);
        Module1.delete(tmp);
      }
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
    }

#region Converting raw intptr to instance - this method is used by the framework
    /// <summary>
    /// Converts native unmanaged class instance to a new C# instance.
    /// Returns NULL if the native instance is null.
    /// doDelete must be set true for CLR garbage collection control when the returned object
    /// instance destructor is called.
    /// </summary>
    public static unsafe OnMeshParameters WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.I1)] bool isConst, [MarshalAs(UnmanagedType.I1)] bool doDelete, object owner)
    {
      // A zero pointer yields null rather than a wrapper around nothing.
      if( ptr == IntPtr.Zero )
        return null;
      // The const branch ignores doDelete: the wrapper never deletes but keeps the owner
      // reference.
      return isConst ? new OnMeshParameters((ON_MeshParameters*)ptr.ToPointer(), owner) : new OnMeshParameters((ON_MeshParameters*)ptr.ToPointer(), doDelete, owner);
    }

    /// <summary>
    /// Converts native unmanaged class instance to a new C# instance.
    /// Returns NULL if the native instance is null.
    /// doDelete must be set true for CLR garbage collection control when the returned object
    /// instance destructor is called.
    /// </summary>
    public static unsafe OnMeshParameters WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.I1)] bool isConst, [MarshalAs(UnmanagedType.I1)] bool doDelete)
    {
      if( ptr == IntPtr.Zero )
        return null;
      // Same as the overload above, with no owner object kept alive.
      return isConst ? new OnMeshParameters((ON_MeshParameters*)ptr.ToPointer(), null) : new OnMeshParameters((ON_MeshParameters*)ptr.ToPointer(), doDelete, null);
    }
    #endregion


    #endregion

    #region class properties
    /// <summary>
    /// If certain custom meshing parameters are specified, then these
    /// custom settings are used.  Otherwise the legacy meshing
    /// settings are used.  When using legacy meshing settings,
    /// the other parameters in this class are ignored.
    /// </summary>
    public unsafe bool m_bCustomSettings
    {
      [return:MarshalAs(UnmanagedType.I1)] get
      {
        // The getters read raw fields by byte offset from m_cptr. The offsets must match the
        // native ON_MeshParameters layout: bools at 0 to 4, an int at 8, doubles from 16 to 88, an
        // int at 96.
        return ( ( *((byte*)m_cptr + 0) != 0 ) );
      }
      [param: MarshalAs(UnmanagedType.I1)] set
      {
        // Every setter writes through m_ptr, so a const-wrapped instance rejects writes with
        // ConstException instead of touching memory.
        ON_MeshParameters* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshParameters", "property_m_bCustomSettings");
        *(byte*)m_p = (byte)(value ? 1 : 0);
      }
    }

    /// <summary>
    /// If true, normals and texture coordinates are adjusted to produce a smoother rendering.
    /// </summary>
    public unsafe bool m_bComputeCurvature
    {
      [return:MarshalAs(UnmanagedType.I1)] get
      {
        return ( ( *((byte*)m_cptr + 1) != 0 ) );
      }
      [param: MarshalAs(UnmanagedType.I1)] set
      {
        ON_MeshParameters* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshParameters", "property_m_bComputeCurvature");
        *(byte*)((byte*)m_p + 1) = (byte)(value ? 1 : 0);
      }
    }

    /// <summary>
    /// If true, planar parts of the surface will be meshed with the minimal 
    /// number of triangles.
    /// </summary>
    public unsafe bool m_bSimplePlanes
    {
      [return:MarshalAs(UnmanagedType.I1)] get
      {
        return ( ( *((byte*)m_cptr + 2) != 0 ) );
      }
      [param: MarshalAs(UnmanagedType.I1)] set
      {
        ON_MeshParameters* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshParameters", "property_m_bSimplePlanes");
        *(byte*)((byte*)m_p + 2) = (byte)(value ? 1 : 0);
      }
    }

    /// <summary>
    /// If true, faces are subdivided until either the min_edge_length 
    /// or the geometric tolerance are satisfied.  If false, the mesh is
    /// left as originally tesselated from the surface.
    /// </summary>
    public unsafe bool m_bRefine
    {
      [return:MarshalAs(UnmanagedType.I1)] get
      {
        return ( ( *((byte*)m_cptr + 3) != 0 ) );
      }
      [param: MarshalAs(UnmanagedType.I1)] set
      {
        ON_MeshParameters* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshParameters", "property_m_bRefine");
        *(byte*)((byte*)m_p + 3) = (byte)(value ? 1 : 0);
      }
    }

    /// <summary>
    /// If true, the seams of a mesh will be jagged to contain the exact naked 
    /// edges of the surface. This can be useful when the mesh will be converted
    /// back into surface patches.
    /// </summary>
    public unsafe bool m_bJaggedSeams
    {
      [return:MarshalAs(UnmanagedType.I1)] get
      {
        return ( ( *((byte*)m_cptr + 4) != 0 ) );
      }
      [param: MarshalAs(UnmanagedType.I1)] set
      {
        ON_MeshParameters* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshParameters", "property_m_bJaggedSeams");
        *(byte*)((byte*)m_p + 4) = (byte)(value ? 1 : 0);
      }
    }

    /// <summary>
    /// If > -1, texture coordinates will be calculated: 0->Default, 1->Box, 2->Spherical, 3->Cylindrical
    /// </summary>
    public unsafe int m_texture_range
    {
      get
      {
        // The int at offset 8 follows the five bool bytes at 0 to 4, so bytes 5 to 7 are padding.
        return *(int*)((byte*)m_cptr + 8);
      }
      set
      {
        ON_MeshParameters* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshParameters", "property_m_texture_range");
        *(int*)((byte*)m_p + 8) = value;
      }
    }

    /// <summary>
    /// The distance between the mesh and the original surface 
    /// will be less than the tolerance.
    /// </summary>
    public unsafe double m_tolerance
    {
      get
      {
        // The double at 16 follows the int at 8 to 11, so bytes 12 to 15 are padding for 8-byte
        // alignment.
        return *(double*)((byte*)m_cptr + 16);
      }
      set
      {
        ON_MeshParameters* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshParameters", "property_m_tolerance");
        *(double*)((byte*)m_p + 16) = value;
      }
    }

    /// <summary>
    /// Computed by ON::Tolerance(relative_tolerance, size_of_object)
    /// </summary>
    public unsafe double m_relative_tolerance
    {
      get
      {
        return *(double*)((byte*)m_cptr + 24);
      }
      set
      {
        ON_MeshParameters* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshParameters", "property_m_relative_tolerance");
        *(double*)((byte*)m_p + 24) = value;
      }
    }

    /// <summary>
    /// Minimum tolerance to use for really tiny curves.
    /// </summary>
    public unsafe double m_min_tolerance
    {
      get
      {
        return *(double*)((byte*)m_cptr + 32);
      }
      set
      {
        ON_MeshParameters* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshParameters", "property_m_min_tolerance");
        *(double*)((byte*)m_p + 32) = value;
      }
    }

    /// <summary>
    /// Rhino will try not to make edges shorter than
    /// the min_edge_length.  When a face is big compared
    /// the geometric tolerance, it will be split up into
    /// smaller mesh faces that satisfy the geometric tolerance.
    /// By setting min_edge_length > 0, you can stop
    /// Rhino from arbitrarily adding a lot of tiny faces
    /// when the geometric tolerance is ridiculously small.
    /// To effectively turn the min_edge_length off, 
    /// set it equal 0.0.
    /// </summary>
    public unsafe double m_min_edge_length
    {
      get
      {
        return *(double*)((byte*)m_cptr + 40);
      }
      set
      {
        ON_MeshParameters* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshParameters", "property_m_min_edge_length");
        *(double*)((byte*)m_p + 40) = value;
      }
    }

    /// <summary>
    /// If mesh faces are much longer that the refinement_max_edge_length,
    /// they will be split up into smaller faces until all mesh faces are less that
    /// this length.
    /// </summary>
    public unsafe double m_max_edge_length
    {
      get
      {
        return *(double*)((byte*)m_cptr + 48);
      }
      set
      {
        ON_MeshParameters* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshParameters", "property_m_max_edge_length");
        *(double*)((byte*)m_p + 48) = value;
      }
    }

    /// <summary>
    /// The initial gridding of a surface will have a aspect ratio
    /// close to grid_aspect_ratio.  It will be rectilinear if this 
    /// value is zero or double.MaxValue, polar if set to 1.0, and converge
    /// to polar as grid_aspect_ratio gets larger.
    /// If addaptive gridding is used and grid_aspect_ratio is small
    /// (say <= 10), then adpative meshing can start with a grid
    /// that is badly biased above or below the surface.  I suggest
    /// using grid_aspect_ratio >= 20 and setting refine=true.  See
    /// also refinement_angle.
    /// </summary>
    public unsafe double m_grid_aspect_ratio
    {
      get
      {
        return *(double*)((byte*)m_cptr + 56);
      }
      set
      {
        ON_MeshParameters* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshParameters", "property_m_grid_aspect_ratio");
        *(double*)((byte*)m_p + 56) = value;
      }
    }

    /// <summary>
    /// Minimum number of quads in the initial quad gridding of a surface.
    /// If the trimmed surface size is small, then grid_min_count x grid_min_count
    /// quads will be used for the initial mesh.  This mesh will form the basis 
    /// of the final mesh.  Use this parameter to stop Rhino from making crude
    /// looking meshes when refine=false.
    /// For more surgical control, you can set up "EdgeChordAngles" for each
    /// trimming edge curve.
    /// </summary>
    public unsafe int m_grid_min_count
    {
      get
      {
        // The two ints at 64 and 68 share one 8-byte slot, so the double after them starts at 72.
        return *(int*)((byte*)m_cptr + 64);
      }
      set
      {
        ON_MeshParameters* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshParameters", "property_m_grid_min_count");
        *(int*)((byte*)m_p + 64) = value;
      }
    }

    /// <summary>
    /// Designed to stop insane meshes from being created.
    /// </summary>
    public unsafe int m_grid_max_count
    {
      get
      {
        return *(int*)((byte*)m_cptr + 68);
      }
      set
      {
        ON_MeshParameters* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshParameters", "property_m_grid_max_count");
        *(int*)((byte*)m_p + 68) = value;
      }
    }

    /// <summary>
    /// The initial mesh is conservative in that it introduce 
    /// boundary points on edges before boundary points on the
    /// surface when the tolerances permit it.  This conservatism
    /// can sometimes produced bad meshes when it comes time to
    /// refine them and fit the specified tolerance.  
    /// A small grid angle sets up more mesh edges in the subpatch
    /// when one of the surface's edge curves wiggles back and forth.  
    /// The smaller this value, the more mesh edges.
    /// The smallest grid angle corresponds to grid_angle = 0.
    /// The conservative situation is grid_angle = double.MaxValue.
    /// </summary>
    public unsafe double m_grid_angle
    {
      get
      {
        return *(double*)((byte*)m_cptr + 72);
      }
      set
      {
        ON_MeshParameters* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshParameters", "property_m_grid_angle");
        *(double*)((byte*)m_p + 72) = value;
      }
    }

    /// <summary>
    /// Rhino's mesher adaptively subdivides each subpatch in a surface until
    /// the linear approximation of the surface patch within a subpatch
    /// is to the surface within the specified tolerance OR the subpatch
    /// is so small that further subdivision is not cost effective.  The final
    /// mesh can have faces that are considerably smaller that implied by 
    /// the tolerance.
    /// The grid_amplification parameter fine tunes Rhino's decision about 
    /// whether or not to split a subpatch.
    /// Use 0.0 to turn off subpatch amplification.  Sane values are 
    /// between 0.0 and 1.0.  Rarely should amplification be more than 5.0.
    /// </summary>
    public unsafe double m_grid_amplification
    {
      get
      {
        return *(double*)((byte*)m_cptr + 80);
      }
      set
      {
        ON_MeshParameters* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshParameters", "property_m_grid_amplification");
        *(double*)((byte*)m_p + 80) = value;
      }
    }

    /// <summary>
    /// This only applies when refine=true
    /// The angle between the outward unit surface normal and the
    /// mesh face normal switches between
    /// using the outward unit surface normal and
    /// the average of the outward unit surface normals
    /// at the mesh triangle vertices.
    /// angle <= -2.0 * PI -> all normals are average of srf normals
    /// angle == -(PI/2) -> srf normals only at triangle vertices that are on surface boundary
    /// angle == 0       -> srf normals only at triangle vertices that are on surface boundary or a crease surface
    /// angle == 0.2     -> srf normals only at triangle vertices that are on surface 
    ///                       boundary, sharp crease, or an angle between face normals > 0.2
    /// angle = pi -> srf normal = average surface normal
    /// </summary>
    public unsafe double m_refine_angle
    {
      get
      {
        return *(double*)((byte*)m_cptr + 88);
      }
      set
      {
        ON_MeshParameters* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshParameters", "property_m_refine_angle");
        *(double*)((byte*)m_p + 88) = value;
      }
    }

    /// <summary>
    /// 0 - quads to triangles
    /// 1 - quads to triangles and joins adjacent triangles
    /// </summary>
    public unsafe int m_face_type
    {
      get
      {
        // The int at 96 is the last field read, ending at byte 100 of the 104-byte block.
        return *(int*)((byte*)m_cptr + 96);
      }
      set
      {
        ON_MeshParameters* m_p = m_ptr;
        if (m_p == null)
          throw new ConstException("OnMeshParameters", "property_m_face_type");
        *(int*)((byte*)m_p + 96) = value;
      }
    }
    #endregion
    #region class methods
    /// <summary>
    /// For most uses, 1.0e-5*bounding_box_diameter is a good relative tolerance.<para/>
    /// If actual_size is 0, relative_tolerance is returned.<para/>
    /// If relative_tolerance * actual_size is < the smallest realistic tolerance for a 
    /// given use - the smallest realistic tolerance is returned.
    /// Otherwise, relative_tolerance * actual_size is returned.
    /// </summary>
    public static unsafe double Tolerance(double relative_tolerance, double actual_size)
    {

      // Static and independent of any instance, so it works with no native parameters object.
      double rc = Module1.ON_MeshParameters_Tolerance(relative_tolerance, actual_size);
      return rc;
    }

    /// <summary>
    /// Boolean operator overload.
    /// </summary>
    [return:MarshalAs(UnmanagedType.I1)] public static bool operator !=(OnMeshParameters arg1, IOnMesh arg2)
    {
      // Negates the matching == overload, so null handling is identical.
      return !(arg1 == arg2) ? true : false;
    }

    /// <summary>
    /// Boolean operator overload.
    /// </summary>
    [return:MarshalAs(UnmanagedType.I1)] public static bool operator !=(OnMeshParameters arg1, IOnMeshParameters arg2)
    {
      return !(arg1 == arg2) ? true : false;
    }

    /// <summary>
    /// Boolean operator overload.
    /// </summary>
    [return:MarshalAs(UnmanagedType.I1)] public static unsafe bool operator ==(OnMeshParameters arg1, IOnMesh arg2)
    {
      // The cast to Object forces a reference comparison, so this check does not recurse into the
      // overload itself.
      if( (Object)arg1 != null )
      {
        if( arg2 == null )
          return false;
        // The cast throws InvalidCastException for an IOnMesh that is not an OnMesh.
        ON_Mesh* rhs = ((OnMesh)arg2).m_cptr;

        // Passes arg1.m_cptr, which is set for const-wrapped and owned instances alike.
        bool rc = Module1.ON_MeshParameters_op_Eq(arg1.m_cptr, rhs);
        return rc;
      }
      else if( arg2 == null )
        return true;
      return false;
    }

    /// <summary>
    /// Boolean operator overload.
    /// </summary>
    [return:MarshalAs(UnmanagedType.I1)] public static unsafe bool operator ==(OnMeshParameters arg1, IOnMeshParameters arg2)
    {
      // Two nulls compare equal and one null compares unequal. The native comparison runs only
      // when both sides are present.
      if( (Object)arg1 == null )
      {
        if( arg2 == null )
          return true;
        return false;
      }
      else if( arg2 == null )
        return false;
      // The cast throws InvalidCastException for any IOnMeshParameters that is not an
      // OnMeshParameters.
      ON_MeshParameters* rhs = ((OnMeshParameters)arg2).m_cptr;

      // Both sides pass m_cptr, so a const-wrapped operand reaches the native call with its
      // readable pointer.
      bool rc = Module1.ON_MeshParameters_op_Eq(arg1.m_cptr, rhs);
      return rc;
    }

    /// <summary>
    /// Writes a description of the native unmanaged ON_MeshParameters class instance to the text log.
    /// </summary>
    public unsafe void Dump(ref OnTextLog test_log)
    {
      // Reads only, through m_cptr, so it also works on const wrappers.
      Module1.ON_MeshParameters_Dump(m_cptr, test_log.m_ptr);
    }

    /// <summary>
    /// A default parameters, fastest meshing, no meshing tiny details option.
    /// </summary>
    public unsafe void Default()
    {
      ON_MeshParameters* m_p = m_ptr;
      if (m_p == null)
        throw new ConstException("OnMeshParameters", "Default");
      // Overwrites every field with the native default preset.
      Module1.ON_MeshParameters_Default(m_p);
    }

    /// <summary>
    /// mesh density is a value between 0.0 (least dense) and 1.0 (most dense).
    /// the min_edge_length is set to 0.0001
    /// </summary>
    public unsafe void Set(double density)
    {
      ON_MeshParameters* m_p = m_ptr;
      if (m_p == null)
        throw new ConstException("OnMeshParameters", "Set");
      // Fixes the minimum edge length at 0.0001. Use the two-argument overload to choose another
      // value.
      Module1.ON_MeshParameters_Set(m_p, density, 0.0001);
    }

    /// <summary>
    /// mesh density is a value between 0.0 (least dense) and 1.0 (most dense).
    /// Set(0.5,0) gives a fine control mesh.
    /// </summary>
    public unsafe void Set(double density, double min_edge_length)
    {
      ON_MeshParameters* m_p = m_ptr;
      if (m_p == null)
        throw new ConstException("OnMeshParameters", "Set");
      Module1.ON_MeshParameters_Set(m_p, density, min_edge_length);
    }

    /// <summary>
    /// For jgged mesh
    /// </summary>
    public unsafe void JaggedAndFasterMeshParameters()
    {
      ON_MeshParameters* m_p = m_ptr;
      if (m_p == null)
        throw new ConstException("OnMeshParameters", "JaggedAndFasterMeshParameters");
      Module1.ON_MeshParameters_JaggedAndFasterMeshParameters(m_p);
    }

    /// <summary>
    /// For smooth mesh
    /// </summary>
    public unsafe void SmoothAndSlowerMeshParameters()
    {
      ON_MeshParameters* m_p = m_ptr;
      if (m_p == null)
        throw new ConstException("OnMeshParameters", "SmoothAndSlowerMeshParameters");
      Module1.ON_MeshParameters_SmoothAndSlowerMeshParameters(m_p);
    }

    /// <summary>
    /// Use for analysis
    /// </summary>
    public unsafe void DefaultAnalysisMeshParameters()
    {
      ON_MeshParameters* m_p = m_ptr;
      if (m_p == null)
        throw new ConstException("OnMeshParameters", "DefaultAnalysisMeshParameters");
      Module1.ON_MeshParameters_DefaultAnalysisMeshParameters(m_p);
    }

    /// <summary>
    /// Compares the native unmanaged ON_MeshParameters class instances.
    /// Returns less than, equal to, or greater than zero if "this" is less than, equal to, 
    /// or greater than "other" in some sense determined by the implementation of the ON_MeshParameters::Compare method.
    /// </summary>
    public unsafe int Compare(IOnMeshParameters arg1)
    {

      // The cast throws InvalidCastException for a foreign IOnMeshParameters implementation. A
      // null arg1 throws NullReferenceException on the field access.
      ON_MeshParameters* rhs = ((OnMeshParameters)arg1).m_cptr;

      int rc = Module1.ON_MeshParameters_Compare(m_cptr, rhs);
      return rc;
    }

    /// <summary>
    /// Writes the referenced native unmanaged ON_MeshParameters class instance to the given archive.
    /// </summary>
    [return:MarshalAs(UnmanagedType.I1)] public unsafe bool Write(ref OnBinaryArchive arg1)
    {

      ON_BinaryArchive* m_p2 = arg1.m_ptr;

      // Writing only reads this object, so const wrappers can be saved.
      bool rc = Module1.ON_MeshParameters_Write(m_cptr, m_p2);
      return rc;
    }

    /// <summary>
    /// Reads from the given archive to the referenced native unmanaged ON_MeshParameters class instance.
    /// </summary>
    [return:MarshalAs(UnmanagedType.I1)] public unsafe bool Read(ref OnBinaryArchive arg1)
    {
      ON_MeshParameters* m_p = m_ptr;
      // Reading mutates the native object, so a const wrapper throws before the archive is
      // touched.
      if (m_p == null)
        throw new ConstException("OnMeshParameters", "Read");
      ON_BinaryArchive* m_p2 = arg1.m_ptr;

      bool rc = Module1.ON_MeshParameters_Read(m_p, m_p2);
      return rc;
    }

    #endregion
    #region Dispose & Finalizer
    /// <summary>
    /// Deallocates memory consumed by the C# object and its corresponding native ON_MeshParameters class.
    /// </summary>
    protected virtual void Dispose([MarshalAs(UnmanagedType.I1)] bool a)
    {
      // True comes from Dispose() and also suppresses finalization. False takes the path that
      // leaves finalization alone.
      if (a)
      {
        NonVirtualDispose();
      }
      else
      {
        NonVirtualDispose1();
      }
    }

    /// <summary>
    /// Deallocates memory consumed by the C# object and its corresponding native ON_MeshParameters class.
    /// <para>
    /// In most case manual calls to Dispose are not required.  Use Dispose when
    /// the objects you are creating take up large amounts of memory or will be 
    /// used with pinvoke code.  When you are done using the object call Dispose
    /// and working memory will be immediately returned to the system.
    /// </para>
    /// </summary>
    public void Dispose()
    {
      // Finalization is suppressed here and inside NonVirtualDispose; suppressing twice is
      // harmless.
      Dispose(true);
      GC.SuppressFinalize(this);
    }
    #endregion
  }
}
