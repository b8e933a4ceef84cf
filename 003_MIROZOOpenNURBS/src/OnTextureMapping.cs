/*
 * Wraps a native texture-mapping object in a managed class that reaches it through two raw
 * pointers: m_cptr for reads and m_ptr for writes. A wrapper built as const keeps m_ptr null.
 * Every setter and mutating method checks m_ptr and throws ConstException, while getters, queries
 * and evaluators use m_cptr. Most properties read or write fields at fixed byte offsets in the
 * native struct, and the transform properties return OnXform views into that same memory. Methods
 * turn their managed arguments into native pointers by casting interfaces to concrete classes,
 * then forward to Module1 functions; Dispose clears both pointers before the base class cleans up.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
#pragma warning disable 0169

    /// <summary>
    /// Used to compute texture coordinates from mapping primitives  
    /// </summary>
    public partial class OnTextureMapping : OnObject, IOnTextureMapping
    {
        //////////////////////////////////////////////////////////////////////////
        //
        // SHARED SETUP: wrapper class around an opaque openNurbs pointer
        internal unsafe ON_TextureMapping* m_ptr;
        /// <summary>
        /// Const pointer used by every read path. All constructors set it, so a const wrapper has
        /// m_cptr non-null and m_ptr null, and mutating code tests m_ptr rather than m_cptr.
        /// </summary>
        internal unsafe ON_TextureMapping* m_cptr;

        /// <summary>
        /// Allocates raw native storage the size of ON_TextureMapping with Module1.@new, constructs
        /// it in place with ON_TextureMapping_New, and wraps it with handleDelete true, so this
        /// wrapper takes charge of deleting it.
        /// </summary>
        public unsafe OnTextureMapping() : this(Module1.ON_TextureMapping_New((ON_TextureMapping*)Module1.@new((uint)sizeof(ON_TextureMapping))), true, null) { }

        /// <summary>
        /// Const-wrapper constructor: only m_cptr is set and m_ptr stays null, so setters, Default
        /// and the Set and transform-editing methods throw ConstException. Per the
        /// WrapNativePointer contract, this wrapper never deletes the native object.
        /// </summary>
        internal unsafe OnTextureMapping(ON_TextureMapping* ptr, object owner) : base((ON_Object*)ptr, owner)
        {
          m_cptr = ptr;
          m_ptr = null;
        }

        /// <summary>
        /// Writable-wrapper constructor: both pointers refer to the same object, and handleDelete
        /// decides whether disposal deletes it.
        /// </summary>
        internal unsafe OnTextureMapping(ON_TextureMapping* ptr, bool handleDelete, object owner) : base((ON_Object*)ptr, handleDelete, owner)
        {
          m_ptr = ptr;
          m_cptr = ptr;
        }
        /// <summary>
        /// Replaces both the typed pointers here and the untyped copies held by OnObject. The two
        /// levels must stay in step because base-class members use base.m_ptr and base.m_cptr,
        /// while members of this class use the typed fields.
        /// </summary>
        internal unsafe void SetPointers(ON_TextureMapping* cptr, ON_TextureMapping* ptr)
        {
            m_cptr = cptr;
            m_ptr = ptr;
            base.m_cptr = (ON_Object*)cptr;
            base.m_ptr = (ON_Object*)ptr;
        }
        /// <summary>
        /// Attaches a native object only to an empty wrapper: it returns false and changes nothing
        /// if either pointer is already set or ptr is zero. With bConstOnly true only m_cptr is
        /// filled, giving a read-only wrapper, and the base class receives the same flag so both
        /// levels agree.
        /// </summary>
        new protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
        {
            if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
            {
                m_cptr = (ON_TextureMapping*)ptr.ToPointer();
                if (!bConstOnly) m_ptr = (ON_TextureMapping*)ptr.ToPointer();
                base.SetNativePointers(ptr, bConstOnly);
                return true;
            }
            return false;
        }
        /// <summary>
        /// Wraps a native pointer. A const wrapper never deletes the native
        /// object; otherwise doDelete decides whether the wrapper deletes it.
        /// </summary>
        public unsafe static OnTextureMapping WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
        {
          // A zero pointer yields null rather than a wrapper. For a const wrapper, doDelete
          // is ignored.
          if (ptr!=IntPtr.Zero)
          {
          if (isConst)
              return new OnTextureMapping((ON_TextureMapping*)ptr.ToPointer(), owner);
          return new OnTextureMapping((ON_TextureMapping*)ptr.ToPointer(), doDelete, owner);
          }
        return null;
        }
        /// <summary>
        /// Same as the overload above, with no owner object.
        /// </summary>
        public unsafe static OnTextureMapping WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
        {
          if (ptr!=IntPtr.Zero)
          {
          if (isConst)
              return new OnTextureMapping((ON_TextureMapping*)ptr.ToPointer(), null);
          return new OnTextureMapping((ON_TextureMapping*)ptr.ToPointer(), doDelete, null);
          }
        return null;
        }
        /// <summary>
        /// Called from Dispose, so later calls through this wrapper see null pointers rather than
        /// the released native object.
        /// </summary>
        private unsafe void ClearPointers()
        {
         m_ptr = null;
         m_cptr = null;
        }
       /// <summary>
       /// Reads the GUID at byte offset 12 through the const pointer and converts it to a managed
       /// Guid. There is no setter, so the id cannot be changed through this property.
       /// </summary>
       public Guid m_mapping_id {get {unsafe {   Guid r = Module1.CopyFromON_UUID((_GUID*)((byte*)m_cptr + 12)); return r;}}}
       /// <summary>
       /// Reads and writes a 32-bit int at byte offset 28. The getter works on const wrappers; the
       /// setter writes through m_ptr and throws ConstException when that is null.
       /// </summary>
       public int m_mapping_index {get {unsafe {   int r; r= *(int*)((byte*)m_cptr + 28);return r;}}
                set {unsafe{
                        ON_TextureMapping* t=m_ptr;
                        if (t!=null) {*(int*)((byte*)t + 28) = value; }
                        else { throw new ConstException("OnTextureMapping", "property_m_mapping_index");}
                    }
         }}
       /// <summary>
       /// Builds a managed string from the native wide string at offset 32. The property is
       /// read-only.
       /// </summary>
       public string m_mapping_name {get {unsafe {   string r = new string(Module1.ON_wString_Array((ON_wString*)((byte*)m_cptr + 32))); return r;}}}
       /// <summary>
       /// The int at offset 36 is cast straight to the TYPE enum without range checking, so a
       /// native value outside the enum comes back as an unnamed enum value.
       /// </summary>
       public IOnTextureMapping.TYPE m_type {get {unsafe {   int r=*(int*)((byte*)m_cptr + 36);  return (IOnTextureMapping.TYPE)r; }}
                set {unsafe{
                        ON_TextureMapping* t=m_ptr;
                        if (t!=null) {*(int*)((byte*)t + 36) = (int)value; }
                        else { throw new ConstException("OnTextureMapping", "property_m_type");}
                    }
         }}
       /// <summary>
       /// Same pattern as m_type for the PROJECTION value at offset 40: a plain int cast on read
       /// and a const check on write.
       /// </summary>
       public IOnTextureMapping.PROJECTION m_projection {get {unsafe {   int r=*(int*)((byte*)m_cptr + 40);  return (IOnTextureMapping.PROJECTION)r; }}
                set {unsafe{
                        ON_TextureMapping* t=m_ptr;
                        if (t!=null) {*(int*)((byte*)t + 40) = (int)value; }
                        else { throw new ConstException("OnTextureMapping", "property_m_projection");}
                    }
         }}
       /// <summary>
       /// Same pattern for the TEXTURE_SPACE value at offset 44.
       /// </summary>
       public IOnTextureMapping.TEXTURE_SPACE m_texture_space {get {unsafe {   int r=*(int*)((byte*)m_cptr + 44);  return (IOnTextureMapping.TEXTURE_SPACE)r; }}
                set {unsafe{
                        ON_TextureMapping* t=m_ptr;
                        if (t!=null) {*(int*)((byte*)t + 44) = (int)value; }
                        else { throw new ConstException("OnTextureMapping", "property_m_texture_space");}
                    }
         }}
       /// <summary>
       /// Stored as one byte at offset 48. The getter treats any non-zero byte as true, and the
       /// setter writes a C# bool, which occupies one byte.
       /// </summary>
       public bool m_bCapped {get {unsafe {   bool r; r= *(byte*)((byte*)m_cptr + 48) != 0;return r;}}
                set {unsafe{
                        ON_TextureMapping* t=m_ptr;
                        if (t!=null) {*(bool*)((byte*)t + 48) = value; }
                        else { throw new ConstException("OnTextureMapping", "property_m_bCapped");}
                    }
         }}
       /// <summary>
       /// Interface access always yields a read-only OnXform, even on a writable wrapper, because
       /// it uses the two-argument constructor with m_cptr.
       /// </summary>
       IOnXform IOnTextureMapping.m_Pxyz { get {unsafe {   return new OnXform((ON_Xform*)((byte*)m_cptr + 56),this); }}}
       /// <summary>
       /// Returns an OnXform that points into this object's memory at offset 56 rather than a
       /// separate matrix. On a writable wrapper the view is writable, so changing it changes the
       /// mapping; on a const wrapper it falls back to a read-only view instead of throwing.
       /// </summary>
       unsafe public OnXform m_Pxyz {
          get {unsafe{
            ON_TextureMapping* t=m_ptr;
            if (t==null) { return new OnXform((ON_Xform*)((byte*)m_cptr + 56),this);}
            return new OnXform((ON_Xform*)((byte*)t + 56),false,this);
          }}
        }
       /// <summary>
       /// Read-only interface view of the transform at offset 184.
       /// </summary>
       IOnXform IOnTextureMapping.m_Nxyz { get {unsafe {   return new OnXform((ON_Xform*)((byte*)m_cptr + 184),this); }}}
       /// <summary>
       /// Same as m_Pxyz, for the transform at offset 184. The offsets 56, 184 and 312 are 128
       /// bytes apart, which is 16 doubles of 8 bytes each.
       /// </summary>
       unsafe public OnXform m_Nxyz {
          get {unsafe{
            ON_TextureMapping* t=m_ptr;
            if (t==null) { return new OnXform((ON_Xform*)((byte*)m_cptr + 184),this);}
            return new OnXform((ON_Xform*)((byte*)t + 184),false,this);
          }}
        }
       /// <summary>
       /// Read-only interface view of the transform at offset 312.
       /// </summary>
       IOnXform IOnTextureMapping.m_uvw { get {unsafe {   return new OnXform((ON_Xform*)((byte*)m_cptr + 312),this); }}}
       /// <summary>
       /// Same writable-or-const choice as m_Pxyz, for the transform at offset 312.
       /// </summary>
       unsafe public OnXform m_uvw {
          get {unsafe{
            ON_TextureMapping* t=m_ptr;
            if (t==null) { return new OnXform((ON_Xform*)((byte*)m_cptr + 312),this);}
            return new OnXform((ON_Xform*)((byte*)t + 312),false,this);
          }}
        }
         ///<summary>
         /// Initialize to identity mapping with zero projection
         /// </summary>

      unsafe public void Default()
      {
        // A mutating call, so it needs the writable pointer and throws ConstException on a const
        // wrapper before reaching native code.
        ON_TextureMapping* t=m_ptr; if (t==null) {throw new ConstException("OnTextureMapping", "Default");}
        Module1.ON_TextureMapping_Default(t);
      }

      unsafe public bool RequiresVertexNormals()
      {
        // A read-only query through m_cptr, so it also works on const wrappers.
        return Module1.ON_TextureMapping_RequiresVertexNormals(m_cptr);
      }
         ///<summary>
         /// <para>Dim rc As Boolean = IOnTextureMapping.IsPeriodic()</para>
         /// </summary>

      unsafe public virtual bool IsPeriodic()
      {
        // Virtual, so a derived wrapper can override it; this version asks native code through
        // m_cptr.
        return Module1.ON_TextureMapping_IsPeriodic(m_cptr);
      }

      unsafe public bool SetSurfaceParameterMapping()
      {
        // A const wrapper throws here; otherwise the Boolean comes straight from the native call.
        ON_TextureMapping* t=m_ptr; if (t==null) {throw new ConstException("OnTextureMapping", "SetSurfaceParameterMapping");}
        return Module1.ON_TextureMapping_SetSurfaceParameterMapping(t);
      }

      /// <summary>
      /// The plane and intervals are cast to their concrete classes, so an interface implemented by
      /// another class throws InvalidCastException and a null argument throws
      /// NullReferenceException. The locals run backwards (dx to j, dy to i, dz to h) but are
      /// passed as j, i, h, so native code receives dx, dy, dz in order.
      /// </summary>
      unsafe public bool SetPlaneMapping(IOnPlane plane, IOnInterval dx, IOnInterval dy, IOnInterval dz)
      {
        ON_Interval* h,i,j;
        ON_TextureMapping* t=m_ptr; if (t==null) {throw new ConstException("OnTextureMapping", "SetPlaneMapping");}
        ON_Plane* i_plane = ((OnPlane)plane).m_cptr;
        j= ((OnInterval)dx).m_cptr;
        i= ((OnInterval)dy).m_cptr;
        h= ((OnInterval)dz).m_cptr;
        return Module1.ON_TextureMapping_SetPlaneMapping(t, i_plane,j,i,h);
      }

      unsafe public bool SetCylinderMapping(IOnCylinder cylinder, bool bIsCapped)
      {
        ON_TextureMapping* t=m_ptr; if (t==null) {throw new ConstException("OnTextureMapping", "SetCylinderMapping");}
        // Uses the cylinder's const pointer, so a read-only cylinder wrapper is accepted.
        ON_Cylinder* i_cylinder = ((OnCylinder)cylinder).m_cptr;
        return Module1.ON_TextureMapping_SetCylinderMapping(t, i_cylinder,bIsCapped);
      }

      unsafe public bool SetSphereMapping(IOnSphere sphere)
      {
        ON_TextureMapping* t=m_ptr; if (t==null) {throw new ConstException("OnTextureMapping", "SetSphereMapping");}
        // Uses the sphere's const pointer, so a read-only sphere wrapper is accepted.
        ON_Sphere* i_sphere = ((OnSphere)sphere).m_cptr;
        return Module1.ON_TextureMapping_SetSphereMapping(t, i_sphere);
      }

      unsafe public bool SetBoxMapping(IOnPlane plane, IOnInterval dx, IOnInterval dy, IOnInterval dz, bool bIsCapped)
      {
        ON_TextureMapping* t=m_ptr; if (t==null) {throw new ConstException("OnTextureMapping", "SetBoxMapping");}
        ON_Interval* h,i,j;
        ON_Plane* i_plane = ((OnPlane)plane).m_cptr;
        j= ((OnInterval)dx).m_cptr;
        i= ((OnInterval)dy).m_cptr;
        h= ((OnInterval)dz).m_cptr;
        // Unlike SetPlaneMapping, the intervals are dereferenced and passed by value, while the
        // plane still goes by pointer; the dx, dy, dz order is kept.
        return Module1.ON_TextureMapping_SetBoxMapping(t, i_plane,*j, *i, *h,bIsCapped);
      }

      /// <summary>
      /// Output goes into the caller's plane and intervals through their writable m_ptr pointers,
      /// while the mapping is read through m_cptr. The ref parameters are never reassigned, so the
      /// caller's references still name the same objects.
      /// </summary>
      unsafe public bool GetMappingPlane(ref OnPlane plane, ref OnInterval dx, ref OnInterval dy, ref OnInterval dz)
      {
        ON_Plane* plane0;
        ON_Interval* m,n,o;

        plane0= plane.m_ptr;
        o= dx.m_ptr;
        n= dy.m_ptr;
        m= dz.m_ptr;
        return Module1.ON_TextureMapping_GetMappingPlane(m_cptr, plane0,o, n, m);
      }

      unsafe public bool GetMappingCylinder(ref OnCylinder cylinder)
      {
        ON_Cylinder* cylinder0;

        // Output goes into the given cylinder through its writable pointer; the reference itself
        // is not replaced.
        cylinder0= cylinder.m_ptr;
        return Module1.ON_TextureMapping_GetMappingCylinder(m_cptr, cylinder0);
      }

      unsafe public bool GetMappingSphere(ref OnSphere sphere)
      {
        ON_Sphere* sphere0;

        // Output goes into the given sphere through its writable pointer; the reference itself is
        // not replaced.
        sphere0= sphere.m_ptr;
        return Module1.ON_TextureMapping_GetMappingSphere(m_cptr, sphere0);
      }

      unsafe public bool GetMappingBox(ref OnPlane plane, ref OnInterval dx, ref OnInterval dy, ref OnInterval dz)
      {
        ON_Plane* plane0;
        ON_Interval* m,n,o;

        plane0= plane.m_ptr;
        o= dx.m_ptr;
        n= dy.m_ptr;
        m= dz.m_ptr;
        // Same output pattern as GetMappingPlane, for the box form of the mapping.
        return Module1.ON_TextureMapping_GetMappingBox(m_cptr, plane0,o, n, m);
      }

      unsafe public bool ReverseTextureCoordinate(int dir)
      {
        ON_TextureMapping* t=m_ptr; if (t==null) {throw new ConstException("OnTextureMapping", "ReverseTextureCoordinate");}
        // dir is passed to native code without any range check here.
        return Module1.ON_TextureMapping_ReverseTextureCoordinate(t, dir);
      }

      unsafe public bool SwapTextureCoordinate(int i, int j)
      {
        ON_TextureMapping* t=m_ptr; if (t==null) {throw new ConstException("OnTextureMapping", "SwapTextureCoordinate");}
        // i and j are forwarded unchecked; only the const check happens on the managed side.
        return Module1.ON_TextureMapping_SwapTextureCoordinate(t, i, j);
      }

      unsafe public bool TileTextureCoordinate(int dir, double count, double offset)
      {
        ON_TextureMapping* t=m_ptr; if (t==null) {throw new ConstException("OnTextureMapping", "TileTextureCoordinate");}
        // dir, count and offset go to native code unchanged after the const check.
        return Module1.ON_TextureMapping_TileTextureCoordinate(t, dir, count, offset);
      }

      /// <summary>
      /// P is read through constPointer and N through m_cptr, so both may be read-only. T receives
      /// the result through T.m_ptr; when T is null, a null pointer is passed instead. The int
      /// result is returned exactly as native code produced it.
      /// </summary>
      unsafe public int EvaluatePlaneMapping(IOn3dPoint P, IOn3dVector N, On3dPoint T)
      {
        ON_3dPoint* t;
        ON_3dPoint* pP = ((On3dPoint)P).constPointer;
        ON_3dVector* pN = ((On3dVector)N).m_cptr;
        t = null; if (T != null) t = T.m_ptr;
        return Module1.ON_TextureMapping_EvaluatePlaneMapping(m_cptr, pP, pN, t);
      }

      /// <summary>
      /// Same argument handling as EvaluatePlaneMapping.
      /// </summary>
      unsafe public int EvaluateSphereMapping(IOn3dPoint P, IOn3dVector N, On3dPoint T)
      {
        ON_3dPoint* t;
        ON_3dPoint* pP = ((On3dPoint)P).constPointer;
        ON_3dVector* pN = ((On3dVector)N).m_cptr;
        t = null; if (T != null) t = T.m_ptr;
        return Module1.ON_TextureMapping_EvaluateSphereMapping(m_cptr, pP, pN, t);
      }

      /// <summary>
      /// Same argument handling as EvaluatePlaneMapping.
      /// </summary>
      unsafe public int EvaluateCylinderMapping(IOn3dPoint P, IOn3dVector N, On3dPoint T)
      {
        ON_3dPoint* t;
        ON_3dPoint* pP = ((On3dPoint)P).constPointer;
        ON_3dVector* pN = ((On3dVector)N).m_cptr;
        t = null; if (T != null) t = T.m_ptr;
        return Module1.ON_TextureMapping_EvaluateCylinderMapping(m_cptr, pP, pN, t);
      }

      /// <summary>
      /// Same argument handling as EvaluatePlaneMapping.
      /// </summary>
      unsafe public int EvaluateBoxMapping(IOn3dPoint P, IOn3dVector N, On3dPoint T)
      {
        ON_3dPoint* t;
        ON_3dPoint* pP = ((On3dPoint)P).constPointer;
        ON_3dVector* pN = ((On3dVector)N).m_cptr;
        t = null; if (T != null) t = T.m_ptr;
        return Module1.ON_TextureMapping_EvaluateBoxMapping(m_cptr, pP, pN, t);
      }
      /// <summary>
      /// Passes a null transform, which gives the same result as the two-argument overload called
      /// with null.
      /// </summary>
      unsafe public bool HasMatchingTextureCoordinates(IOnMappingTag tag)
      {
        ON_MappingTag* pTag = ((OnMappingTag)tag).m_cptr;
        return Module1.ON_TextureMapping_HasMatchingTextureCoordinates(m_cptr, pTag,null);
      }
      /// <summary>
      /// Casting a null object_xform to OnXform yields null, so the test below turns a missing
      /// transform into a null native pointer. A non-null argument of another IOnXform class throws
      /// InvalidCastException.
      /// </summary>
      unsafe public bool HasMatchingTextureCoordinates(IOnMappingTag tag, IOnXform object_xform)
      {
        ON_Xform* pXform = null;
        OnXform imp_object_xform = (OnXform)object_xform;
        ON_MappingTag* pTag = ((OnMappingTag)tag).m_cptr;

        if (imp_object_xform != null) pXform = imp_object_xform.m_cptr;

        return Module1.ON_TextureMapping_HasMatchingTextureCoordinates(m_cptr, pTag, pXform);
      }
      
      /// <summary>
      /// Mesh form of the check, again with no transform.
      /// </summary>
      unsafe public bool HasMatchingTextureCoordinates(IOnMesh mesh)
      {
        ON_Mesh* pMesh = ((OnMesh)mesh).m_cptr;
        return Module1.ON_TextureMapping_HasMatchingTextureCoordinates(m_cptr, pMesh,null);
      }
      unsafe public bool HasMatchingTextureCoordinates(IOnMesh mesh, IOnXform object_xform)
      {
        ON_Xform* pXform = null;
        OnXform imp_object_xform = (OnXform)object_xform;
        ON_Mesh* pMesh = ((OnMesh)mesh).m_cptr;

        if (imp_object_xform != null) pXform = imp_object_xform.m_cptr;

        return Module1.ON_TextureMapping_HasMatchingTextureCoordinates(m_cptr, pMesh, pXform);
      }

      /// <summary>
      /// Shortest form: no transform, bLazy false and no side array. Every 2D overload calls the
      /// same native function, with these defaults filled in for the missing arguments. Only T's
      /// native array is handed over, so the existing array object receives the coordinates and the
      /// ref is never reassigned.
      /// </summary>
      unsafe public bool GetTextureCoordinates(IOnMesh mesh, ref ArrayOn2fPoint T)
      {
        ON_Mesh* pMesh = ((OnMesh)mesh).m_cptr;
        NativePoint2fArray* T0;

        T0 = T.m_ptr;
      return Module1.ON_TextureMapping_GetTextureCoordinates_0(m_cptr, pMesh, T0, null, false, null);
      }

      unsafe public bool GetTextureCoordinates(IOnMesh mesh, ref ArrayOn2fPoint T, IOnXform mesh_xform)
      {
        ON_Xform* pXform = null;
        OnXform imp_mesh_xform = (OnXform)mesh_xform;
        ON_Mesh* pMesh = ((OnMesh)mesh).m_cptr;
        NativePoint2fArray* T0;

        T0 = T.m_ptr;
      if (imp_mesh_xform != null) pXform = imp_mesh_xform.m_cptr;

      return Module1.ON_TextureMapping_GetTextureCoordinates_0(m_cptr, pMesh, T0, pXform, false, null);
      }

      unsafe public bool GetTextureCoordinates(IOnMesh mesh, ref ArrayOn2fPoint T, IOnXform mesh_xform, bool bLazy)
      {
        ON_Xform* pXform = null;
        OnXform imp_mesh_xform = (OnXform)mesh_xform;
        ON_Mesh* pMesh = ((OnMesh)mesh).m_cptr;
        NativePoint2fArray* T0;

        T0 = T.m_ptr;
      if (imp_mesh_xform != null) pXform = imp_mesh_xform.m_cptr;

      return Module1.ON_TextureMapping_GetTextureCoordinates_0(m_cptr, pMesh, T0, pXform, bLazy, null);
      }
      /// <summary>
      /// Tside is optional: null becomes a null native pointer.
      /// </summary>
      unsafe public bool GetTextureCoordinates(IOnMesh mesh, ref ArrayOn2fPoint T, IOnXform mesh_xform, bool bLazy, Arrayint Tside)
      {
        ON_Xform* pXform = null;
        OnXform imp_mesh_xform = (OnXform)mesh_xform;
        ON_Mesh* pMesh = ((OnMesh)mesh).m_cptr;
        NativePoint2fArray* T0;
        IntArrayNative* Tside0;

        T0 = T.m_ptr;
        if (imp_mesh_xform != null) pXform = imp_mesh_xform.m_cptr;
        Tside0 = Tside!=null? Tside.m_ptr : null;

        return Module1.ON_TextureMapping_GetTextureCoordinates_0(m_cptr, pMesh, T0, pXform, bLazy, Tside0);
      }

      /// <summary>
      /// The 3D-point overloads mirror the 2D ones but call the _1 native entry point with a
      /// NativePoint3fArray.
      /// </summary>
      unsafe public bool GetTextureCoordinates(IOnMesh mesh, ref ArrayOn3fPoint T)
      {
        ON_Mesh* pMesh = ((OnMesh)mesh).m_cptr;
        NativePoint3fArray* T0;

        T0 = T.m_ptr;
      return Module1.ON_TextureMapping_GetTextureCoordinates_1(m_cptr, pMesh, T0, null, false, null);
      }
      unsafe public bool GetTextureCoordinates(IOnMesh mesh, ref ArrayOn3fPoint T, IOnXform mesh_xform)
      {
        ON_Xform* pXform = null;
        OnXform imp_mesh_xform = (OnXform)mesh_xform;
        ON_Mesh* pMesh = ((OnMesh)mesh).m_cptr;
        NativePoint3fArray* T0;

        T0 = T.m_ptr;
        if (imp_mesh_xform != null) pXform = imp_mesh_xform.m_cptr;

        return Module1.ON_TextureMapping_GetTextureCoordinates_1(m_cptr, pMesh, T0, pXform, false, null);
      }
      unsafe public bool GetTextureCoordinates(IOnMesh mesh, ref ArrayOn3fPoint T, IOnXform mesh_xform, bool bLazy)
      {
        ON_Xform* pXform = null;
        OnXform imp_mesh_xform = (OnXform)mesh_xform;
        ON_Mesh* pMesh = ((OnMesh)mesh).m_cptr;
        NativePoint3fArray* T0;

        T0 = T.m_ptr;
        if (imp_mesh_xform != null) pXform = imp_mesh_xform.m_cptr;

        return Module1.ON_TextureMapping_GetTextureCoordinates_1(m_cptr, pMesh, T0, pXform, bLazy, null);
      }
      unsafe public bool GetTextureCoordinates(IOnMesh mesh, ref ArrayOn3fPoint T, IOnXform mesh_xform, bool bLazy, Arrayint Tside)
      {
        ON_Xform* pXform = null;
        OnXform imp_mesh_xform = (OnXform)mesh_xform;
        ON_Mesh* pMesh = ((OnMesh)mesh).m_cptr;
        NativePoint3fArray* T0;
        IntArrayNative* Tside0;

        T0 = T.m_ptr;
        if (imp_mesh_xform != null) pXform = imp_mesh_xform.m_cptr;
        Tside0 = Tside != null ? Tside.m_ptr : null;

        return Module1.ON_TextureMapping_GetTextureCoordinates_1(m_cptr, pMesh, T0, pXform, bLazy, Tside0);
      }

      public static IOnTextureMapping.TYPE TypeFromInt(int i)
      {
        // Converts through native code rather than with a plain cast, then casts the native result
        // to the managed enum.
        return (IOnTextureMapping.TYPE)Module1.ON_MappingTypeFromUnsigned(i);
      }

      public static IOnTextureMapping.PROJECTION ProjectionFromInt(int i)
      {
        return (IOnTextureMapping.PROJECTION)Module1.ON_MappingProjectionFromUnsigned(i);
      }

      public static IOnTextureMapping.TEXTURE_SPACE TextureSpaceFromInt(int i)
      {
        return (IOnTextureMapping.TEXTURE_SPACE)Module1.ON_MappingTextureSpaceFromUnsigned(i);
      }
         ///<summary>
         /// CRC of all fields (including mapping_id) that determine surface
         /// parameters.
         /// <para>Dim rc As UInteger = IOnTextureMapping.MappingCRC()</para>
         /// </summary>

     unsafe public uint MappingCRC()
     {
        // Read-only, so it works on const wrappers.
        return Module1.ON_TextureMapping_MappingCRC(m_cptr);
      }
         ///<summary>
         /// Make a duplicate of this mapping primitive.
         /// <para>Dim rc As OnTextureMapping = IOnTextureMapping.Duplicate()</para>
         /// </summary>

      unsafe public OnTextureMapping Duplicate()
      {
        // The copy is a separate native object. Wrapping it with handleDelete true hands its
        // deletion to the new wrapper, independent of this one's lifetime. A null result from
        // native code becomes null.
        ON_TextureMapping* pNewObject = Module1.ON_TextureMapping_Duplicate(m_cptr);
        if (pNewObject == null)  return null;
        return new OnTextureMapping( pNewObject, true, null);
      }

       public static unsafe OnTextureMapping Cast(OnObject from)
       {
           // Uses from's writable pointer; ConstCast is the read-only counterpart. The result
           // shares the native object with from, does not delete it, and records from as its
           // owner.
           ON_TextureMapping* cptr =
               Module1.ON_TextureMapping_Cast(from.m_ptr);
               
           if (cptr == null) return null;
           return new OnTextureMapping(cptr, false, from);
       }
       
       
       public static unsafe IOnTextureMapping ConstCast(IOnObject from)
       {
           // Takes the const pointer and returns a const wrapper, so mutating calls on the result
           // throw ConstException. The cast to OnObject throws InvalidCastException for other
           // IOnObject implementations.
           ON_TextureMapping* cptr =
               Module1.ON_TextureMapping_ConstCast(((OnObject)from).m_cptr);
               
           if (cptr == null) return null;
           return new OnTextureMapping(cptr, from);
       }
       
        /// <summary>
        /// On explicit disposal the pointers are cleared first, and base.Dispose runs in finally,
        /// so the base cleanup happens even if clearing fails. On the finalizer path only the base
        /// runs, and the pointer fields keep their values.
        /// </summary>
        override protected void Dispose(bool disposing)
        {
          if(disposing)
          {
            try
            {
              ClearPointers();
            }
            finally
            {
              base.Dispose(true);
            }
          }
          else
          {
            base.Dispose(false);
          }
        }
       


    }
}
