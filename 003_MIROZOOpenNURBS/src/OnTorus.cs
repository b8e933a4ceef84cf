/*
 * Wraps a native torus object behind a managed class and forwards construction, validation,
 * transforms and surface conversions to functions on Module. The ownership model matches the
 * sphere wrapper. m_cptr serves all reads, and m_ptr is set only for writable wrappers, so a null
 * m_ptr makes every mutator throw ConstException. m_bDoDelete decides whether Dispose frees the
 * native memory, and m_pOwnerObject keeps a reference to whatever owns borrowed memory. Native
 * integer results are turned into booleans by comparing them with 1.
 */
using System;

namespace MIROZO.OpenNURBS
{
  public class OnTorus : IOnTorus, IDisposable
  {

    #region members

    /// <summary>
    /// Writable pointer, null for read-only views; Dispose frees the native object only through
    /// this pointer.
    /// </summary>
    internal unsafe ON_Torus* m_ptr;
    /// <summary>
    /// Pointer used by every getter and query; it equals m_ptr for writable wrappers.
    /// </summary>
    internal unsafe ON_Torus* m_cptr;
    /// <summary>
    /// When true, Dispose destroys and frees the native torus; cleared by ReleaseOwnership and by
    /// Dispose.
    /// </summary>
    internal bool m_bDoDelete;
    /// <summary>
    /// Owner of borrowed native memory, kept referenced for as long as this wrapper is.
    /// </summary>
    internal object m_pOwnerObject;
    #endregion


    #region methods
    /// <summary>
    /// Allocates raw storage and builds the torus in place from a major circle and a minor radius,
    /// so the wrapper owns it. A null allocation leaves an empty wrapper, and a throwing
    /// construction frees the block before rethrowing.
    /// </summary>
    public unsafe OnTorus(IOnCircle major__circle, double minor__radius)
    {
      this.m_bDoDelete = true;
      ON_Torus* pThis1;
      ON_Torus* pThis = (ON_Torus*) null;
      // The cast requires the concrete OnCircle; other IOnCircle implementations throw
      // InvalidCastException.
      ON_Circle* m_cptr = ((OnCircle) major__circle).m_cptr;
      try
      {
        pThis = (ON_Torus*) Module.@new(144U);
        if ((IntPtr) pThis != IntPtr.Zero)
          pThis1 = Module.ON_Torus_new_s_1(pThis, m_cptr, minor__radius);
        else
          pThis1 = (ON_Torus*) null;
      }
      catch
      {
        Module.delete((void*) pThis);
        throw;
      }
      this.m_ptr = pThis1;
      this.m_cptr = pThis1;
    }

    /// <summary>
    /// Same allocate-then-construct pattern, taking a plane and both radii; the plane must be a
    /// concrete OnPlane.
    /// </summary>
    public unsafe OnTorus(IOnPlane major__plane, double major__radius, double minor__radius)
    {
      this.m_bDoDelete = true;
      ON_Torus* pThis1;
      ON_Torus* pThis = (ON_Torus*) null;
      ON_Plane* m_cptr = ((OnPlane) major__plane).m_cptr;
      try
      {
        pThis = (ON_Torus*) Module.@new(144U);
        if ((IntPtr) pThis != IntPtr.Zero)
          pThis1 = Module.ON_Torus_new_s_2(pThis, m_cptr, major__radius, minor__radius);
        else
          pThis1 = (ON_Torus*) null;
      }
      catch
      {
        Module.delete((void*) pThis);
        throw;
      }
      this.m_ptr = pThis1;
      this.m_cptr = pThis1;
    }

    /// <summary>
    /// Allocates and default-constructs the native torus, which this wrapper then owns.
    /// </summary>
    public unsafe OnTorus()
    {
      this.m_bDoDelete = true;
      ON_Torus* pThis1;
      ON_Torus* pThis = (ON_Torus*) null;
      try
      {
        pThis = (ON_Torus*) Module.@new(144U);
        if ((IntPtr) pThis != IntPtr.Zero)
          pThis1 = Module.ON_Torus_new(pThis);
        else
          pThis1 = (ON_Torus*) null;
      }
      catch
      {
        Module.delete((void*) pThis);
        throw;
      }
      this.m_ptr = pThis1;
      this.m_cptr = pThis1;
    }

    /// <summary>
    /// Leaves both pointers null and deletion off, ready for SetNativePointers in a derived class.
    /// </summary>
    protected unsafe OnTorus(System.ValueType s)
    {
      this.m_ptr = (ON_Torus*) null;
      this.m_cptr = (ON_Torus*) null;
    }

    /// <summary>
    /// Read-only view over memory held by owner: mutators throw and Dispose frees nothing.
    /// </summary>
    internal unsafe OnTorus(ON_Torus* ptr, object owner)
    {
      this.m_cptr = ptr;
      this.m_ptr = (ON_Torus*) null;
      this.m_bDoDelete = false;
      this.m_pOwnerObject = owner;
    }

    /// <summary>
    /// Writable wrapper with no owner; handleDelete decides whether Dispose frees ptr.
    /// </summary>
    internal unsafe OnTorus(ON_Torus* ptr, bool handleDelete)
    {
      this.m_bDoDelete = handleDelete;
      this.m_ptr = ptr;
      this.m_cptr = ptr;
      this.m_pOwnerObject = null;
    }

    internal unsafe OnTorus(ON_Torus* ptr, bool handleDelete, object owner)
    {
      this.m_bDoDelete = handleDelete;
      this.m_ptr = ptr;
      this.m_cptr = ptr;
      this.m_pOwnerObject = owner;
    }

    /// <summary>
    /// Hands ownership away: Dispose will only clear the pointers afterwards.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      this.m_bDoDelete = false;
    }
    /// <summary>
    /// Sets both pointers unchecked; a null ptr with a non-null cptr makes the wrapper read-only.
    /// </summary>
    internal unsafe void SetPointers(ON_Torus* cptr, ON_Torus* ptr)
    {
      this.m_cptr = cptr;
      this.m_ptr = ptr;
    }

    protected void SetDoDeleteFlag(bool on)
    {
      this.m_bDoDelete = on;
    }

    /// <summary>
    /// Attaches ptr only when the wrapper has no pointers and ptr is non-zero, and returns whether
    /// it did. With bConstOnly, only m_cptr is set, giving a read-only view. The delete flag is not
    /// changed.
    /// </summary>
    protected unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly)
    {
      bool bAdjusted = false;
      ON_Torus* m_cptr = this.m_cptr;
      ON_Torus* m_ptr = this.m_ptr;
      if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
      {
        this.m_cptr = (ON_Torus*)((void*)ptr);
        if (!bConstOnly)
          this.m_ptr = (ON_Torus*)((void*)ptr);
        bAdjusted = true;
      }
      return bAdjusted;
    }

    protected void SetOwnerReference(object owner)
    {
      this.m_pOwnerObject = owner;
    }
    #endregion




    #region properties

    /// <summary>
    /// Reports m_cptr, so read-only views expose their address too; it becomes zero after Dispose.
    /// </summary>
    public unsafe System.IntPtr InternalPointer
    {
      get
      {
        System.IntPtr ptr = new System.IntPtr((void*) this.m_cptr);
        return ptr;
      }
    }
    public void Dispose()
    {
      this.Dispose(true);
      GC.SuppressFinalize(this);
    }

    /// <summary>
    /// Both branches free the native torus only when m_ptr is set, this wrapper owns it, and
    /// Module.g_InShutDown is false. They always clear the pointers and the flag, so a second
    /// Dispose is a no-op.
    /// </summary>
    protected virtual unsafe void Dispose(bool disposing)
    {
      if (disposing)
      {
        bool shouldShutDown = Module.g_InShutDown;
        unsafe
        {
          ON_Torus* pThis = this.m_ptr;
          if ((IntPtr) pThis != IntPtr.Zero && this.m_bDoDelete && !shouldShutDown)
          {
            Module.ON_Torus_Dispose(pThis);
            Module.delete((void*) pThis);
          }
          this.m_bDoDelete = false;
          this.m_ptr = (ON_Torus*) null;
          this.m_cptr = (ON_Torus*) null;
          GC.SuppressFinalize((object) this);
        }
      }
      else
      {
        bool shouldShutDown = Module.g_InShutDown;
        unsafe
        {
          ON_Torus* pThis = this.m_ptr;
          if ((IntPtr) pThis != IntPtr.Zero && this.m_bDoDelete && !shouldShutDown)
          {
            Module.ON_Torus_Dispose(pThis);
            Module.delete((void*) pThis);
          }
          this.m_bDoDelete = false;
          this.m_ptr = (ON_Torus*) null;
          this.m_cptr = (ON_Torus*) null;
        }
      }
    }

    /// <summary>
    /// Zero returns null. With isConst, doDelete is discarded and the view never
    /// deletes.
    /// </summary>
    public static unsafe OnTorus WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnTorus((ON_Torus*) ((void*) ptr), owner);
      return new OnTorus((ON_Torus*) ((void*) ptr), doDelete, owner);
    }

    /// <summary>
    /// Same as the overload above, with no owner recorded.
    /// </summary>
    public static unsafe OnTorus WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnTorus((ON_Torus*) ((void*) ptr), (object) null);
      return new OnTorus((ON_Torus*) ((void*) ptr), doDelete, (object) null);
    }
    /// <summary>
    /// The interface getter always returns a read-only plane view built from the torus's start
    /// address, with this torus as owner.
    /// </summary>
    unsafe IOnPlane MIROZO.OpenNURBS.IOnTorus.plane
    {
      get
      {
        OnPlane onplane = new OnPlane((ON_Plane*)this.m_cptr, (object)this);
        return onplane;
      }
    }
    /// <summary>
    /// Writable torus gives a writable plane view and a read-only torus gives a read-only one; both
    /// reinterpret the torus's start address as a plane.
    /// </summary>
    public unsafe OnPlane plane
    {
      get
      {
        ON_Torus* m_ptr = this.m_ptr;
        if (m_ptr == null)
        {
          OnPlane onplane = new OnPlane((ON_Plane*)this.m_cptr, (object)this);
          return onplane;
        }
        OnPlane onplane1 = new OnPlane((ON_Plane*)m_ptr, false, (object)this);
        return onplane1;
      }
    }
    /// <summary>
    /// Accesses the double 128 bytes into the native object directly; writing needs a writable
    /// wrapper.
    /// </summary>
    public unsafe double major_radius
    {
      get
      {
        double major_radius;
        major_radius = *(double*)((byte*)(void*)this.m_cptr + 128);
        return major_radius;
      }
      set
      {
        ON_Torus* m_ptr = this.m_ptr;
        if (m_ptr == null)
          throw new ConstException("OnTorus", "property_major_radius");
        *(double*)((byte*)(void*)m_ptr + 128) = value;
      }
    }
    /// <summary>
    /// Accesses the double 136 bytes in, directly after the major radius; writing needs a writable
    /// wrapper.
    /// </summary>
    public unsafe double minor_radius
    {
      get
      {
        double minor_radius;
        minor_radius = *(double*)((byte*)(void*)this.m_cptr + 136);
        return minor_radius;
      }
      set
      {
        ON_Torus* m_ptr = this.m_ptr;
        if (m_ptr == null)
          throw new ConstException("OnTorus", "property_minor_radius");
        *(double*)((byte*)(void*)m_ptr + 136) = value;
      }
    }


    #endregion

    #region member methods
    /// <summary>
    /// Only a native result of exactly 1 counts as valid; any other value gives false.
    /// </summary>
    public unsafe bool IsValid()
    {
      return 1 == Module.ON_Torus_IsValid_s_1(this.m_cptr, (ON_TextLog*) null);
    }
    /// <summary>
    /// A null text_log is passed through as a null pointer, so validation still runs without
    /// logging.
    /// </summary>
    public unsafe bool IsValid(OnTextLog text_log)
    {
      ON_TextLog* pTextLog = (ON_TextLog*) null;
      if (text_log != null)
        pTextLog = text_log.m_ptr;
      return 1 == Module.ON_Torus_IsValid_s_1(this.m_cptr, pTextLog);
    }
    /// <summary>
    /// Rebuilds the torus in place and needs a writable wrapper; the result is true only when the
    /// native call returns 1.
    /// </summary>
    public unsafe bool Create(IOnCircle major__circle, double minor__radius)
    {
      ON_Torus* m_ptr = this.m_ptr;
      if (m_ptr == null)
        throw new ConstException("OnTorus", "Create");
      ON_Circle* m_cptr = ((OnCircle) major__circle).m_cptr;
      return 1 == Module.ON_Torus_Create_s_1(m_ptr, m_cptr, minor__radius);
    }
    public unsafe bool Create(IOnPlane major__plane, double major__radius, double minor__radius)
    {
      ON_Torus* m_ptr = this.m_ptr;
      if (m_ptr == null)
        throw new ConstException("OnTorus", "Create");
      ON_Plane* m_cptr = ((OnPlane) major__plane).m_cptr;
      return 1 == Module.ON_Torus_Create_s_2(m_ptr, m_cptr, major__radius, minor__radius);
    }
    /// <summary>
    /// Returns the value computed by the native call, which may differ from the raw major_radius
    /// field read above.
    /// </summary>
    public unsafe double MajorRadius()
    {
      return Module.ON_Torus_MajorRadius(this.m_cptr);
    }
    public unsafe double MinorRadius()
    {
      return Module.ON_Torus_MinorRadius(this.m_cptr);
    }
    /// <summary>
    /// The Rotate overloads require a writable wrapper and a concrete On3dVector axis. Each takes
    /// the angle in radians or as sine and cosine, and reports success only when the native call
    /// returns 1.
    /// </summary>
    public unsafe bool Rotate(double angle_radians, IOn3dVector axis_of_rotation, IOn3dPoint center_of_rotation)
    {
      ON_Torus* m_ptr = this.m_ptr;
      if (m_ptr == null)
        throw new ConstException("OnTorus", "Rotate");
      ON_3dVector* m_cptr = ((On3dVector) axis_of_rotation).m_cptr;
      ON_3dPoint* pCenter = ((On3dPoint) center_of_rotation).constPointer;
      return 1 == Module.ON_Torus_Rotate(m_ptr, angle_radians, m_cptr, pCenter);
    }

    public unsafe bool Rotate(double sin_angle, double cos_angle, IOn3dVector axis_of_rotation, IOn3dPoint center_of_rotation)
    {
      ON_Torus* m_ptr = this.m_ptr;
      if (m_ptr == null)
        throw new ConstException("OnTorus", "Rotate");
      ON_3dVector* m_cptr = ((On3dVector) axis_of_rotation).m_cptr;
      ON_3dPoint* pCenter = ((On3dPoint) center_of_rotation).constPointer;
      return 1 == Module.ON_Torus_Rotate(m_ptr, sin_angle, cos_angle, m_cptr, pCenter);
    }

    public unsafe bool Rotate(double angle_radians, IOn3dVector axis_of_rotation)
    {
      ON_Torus* m_ptr = this.m_ptr;
      if (m_ptr == null)
        throw new ConstException("OnTorus", "Rotate");
      ON_3dVector* m_cptr = ((On3dVector) axis_of_rotation).m_cptr;
      return 1 == Module.ON_Torus_Rotate(m_ptr, angle_radians, m_cptr);
    }

    public unsafe bool Rotate(double sin_angle, double cos_angle, IOn3dVector axis_of_rotation)
    {
      ON_Torus* m_ptr = this.m_ptr;
      if (m_ptr == null)
        throw new ConstException("OnTorus", "Rotate");
      ON_3dVector* m_cptr = ((On3dVector) axis_of_rotation).m_cptr;
      return 1 == Module.ON_Torus_Rotate(m_ptr, sin_angle, cos_angle, m_cptr);
    }
    /// <summary>
    /// Translation and transform arguments are read through their m_cptr fields, so they must be
    /// On3dVector and OnXform instances.
    /// </summary>
    public unsafe bool Translate(IOn3dVector arg1)
    {
      ON_Torus* m_ptr = this.m_ptr;
      if (m_ptr == null)
        throw new ConstException("OnTorus", "Translate");
      ON_3dVector* m_cptr = ((On3dVector) arg1).m_cptr;
      return 1 == Module.ON_Torus_Translate(m_ptr, m_cptr);
    }
    public unsafe bool Transform(IOnXform arg1)
    {
      ON_Torus* m_ptr = this.m_ptr;
      if (m_ptr == null)
        throw new ConstException("OnTorus", "Transform");
      ON_Xform* m_cptr = ((OnXform) arg1).m_cptr;
      return 1 == Module.ON_Torus_Transform(m_ptr, m_cptr);
    }
    /// <summary>
    /// Writes the NURBS form into the surface wrapped by arg1; the ref argument is never
    /// reassigned, and a null arg1 throws NullReferenceException.
    /// </summary>
    public unsafe int GetNurbForm(ref OnNurbsSurface arg1)
    {
      ON_NurbsSurface* m_ptr = arg1.m_ptr;
      return Module.ON_Torus_GetNurbForm_s(this.m_cptr, m_ptr);
    }
    /// <summary>
    /// Passes null as the target surface; a null result yields null, and anything else is wrapped
    /// in a new OnRevSurface with true as its second argument.
    /// </summary>
    public unsafe OnRevSurface RevSurfaceForm()
    {
      ON_RevSurface* pRevSurface = Module.ON_Torus_RevSurfaceForm_s(this.m_cptr, (ON_RevSurface*) null);
      if (IntPtr.Zero == (IntPtr) (void*) pRevSurface)
      {
        OnRevSurface onRevSurface = (OnRevSurface) null;
        return onRevSurface;
      }
      OnRevSurface onRevSurface1 = new OnRevSurface(pRevSurface, true, null);
      return onRevSurface1;
    }

    /// <summary>
    /// If the native call returns srf's own pointer, srf is handed back unchanged; a different
    /// non-null pointer gets a fresh wrapper, and null yields null.
    /// </summary>
    public unsafe OnRevSurface RevSurfaceForm(OnRevSurface srf)
    {
      ON_RevSurface* pRevSurface1 = (ON_RevSurface*) null;
      if (srf != null)
        pRevSurface1 = srf.m_ptr;
      ON_RevSurface* pRevSurface = Module.ON_Torus_RevSurfaceForm_s(this.m_cptr, pRevSurface1);
      if (IntPtr.Zero == (IntPtr) (void*) pRevSurface)
      {
        OnRevSurface onRevSurface = (OnRevSurface) null;
        return onRevSurface;
      }
      if (pRevSurface == pRevSurface1)
        return srf;
      OnRevSurface onRevSurface1 = new OnRevSurface(pRevSurface, true, null);
      return onRevSurface1;
    }
    #endregion
  }
}
