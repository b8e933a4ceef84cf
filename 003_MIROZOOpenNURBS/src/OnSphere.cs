/*
 * Wraps a native sphere object behind a managed class and forwards geometry queries and edits to
 * functions on Module. The wrapper holds two pointers to the native object. m_cptr is used for
 * every read. m_ptr is set only when writes are allowed, so a read-only view leaves it null and
 * each mutator throws ConstException. m_bDoDelete decides whether Dispose destroys and frees the
 * native memory. A wrapper that points into memory held elsewhere keeps a reference to that owner
 * in m_pOwnerObject. Queries that return points, circles, vectors or boxes create a fresh managed
 * result and let the native call fill it.
 */
using System;

namespace MIROZO.OpenNURBS
{
  public class OnSphere : IOnSphere , IDisposable
  {

    #region members

    /// <summary>
    /// Writable pointer, null for read-only views; Dispose frees the native object only through
    /// this pointer.
    /// </summary>
    internal unsafe ON_Sphere* m_ptr;
    /// <summary>
    /// Pointer used by every getter and query; it equals m_ptr for writable wrappers.
    /// </summary>
    internal unsafe ON_Sphere* m_cptr;
    /// <summary>
    /// When true, Dispose destroys and frees the native object; cleared by ReleaseOwnership and by
    /// Dispose itself.
    /// </summary>
    internal bool m_bDoDelete;
    /// <summary>
    /// Object whose native memory this wrapper points into, kept referenced for as long as the
    /// wrapper is.
    /// </summary>
    internal object m_pOwnerObject;
    #endregion


    #region methods
    /// <summary>
    /// Allocates raw native storage with Module.@new and builds the sphere in place from the center
    /// and radius, so the wrapper owns the result. If allocation returns null, both pointers stay
    /// null and the wrapper is empty. If construction throws, the raw block is released before the
    /// exception is rethrown.
    /// </summary>
    public unsafe OnSphere(IOn3dPoint center, double radius)
    {
      this.m_bDoDelete = true;
      ON_Sphere* pThis1;
      ON_Sphere* pThis = (ON_Sphere*) null;
      // The cast requires the concrete On3dPoint; any other IOn3dPoint implementation throws
      // InvalidCastException here.
      ON_3dPoint* m_cptr = ((On3dPoint) center).constPointer;
      try
      {
        pThis = (ON_Sphere*) Module.@new(136U);
        if ((IntPtr) pThis != IntPtr.Zero)
          pThis1 = Module.ON_Sphere_new(pThis, m_cptr, radius);
        else
          pThis1 = (ON_Sphere*) null;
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
    /// Same allocate-then-construct pattern as the constructor above, using the native default
    /// construction.
    /// </summary>
    public unsafe OnSphere()
    {
      this.m_bDoDelete = true;
      ON_Sphere* pThis1;
      ON_Sphere* pThis = (ON_Sphere*) null;
      try
      {
        pThis = (ON_Sphere*)Module.@new(136U);
        if ((IntPtr)pThis != IntPtr.Zero)
          pThis1 = Module.ON_Sphere_new(pThis);
        else
          pThis1 = (ON_Sphere*) null;
      }
      catch
      {
        Module.delete((void*)pThis);
        throw;
      }
      this.m_ptr = pThis1;
      this.m_cptr = pThis1;
    }

    /// <summary>
    /// Leaves both pointers null and m_bDoDelete false, so a derived class can attach memory later
    /// through SetNativePointers.
    /// </summary>
    protected unsafe OnSphere(System.ValueType s)
    {
      this.m_ptr = (ON_Sphere*) null;
      this.m_cptr = (ON_Sphere*) null;
    }

    /// <summary>
    /// Read-only view: m_ptr stays null so every mutator throws, and deletion is off because the
    /// memory belongs to owner.
    /// </summary>
    internal unsafe OnSphere(ON_Sphere* ptr, object owner)
    {
      this.m_cptr = ptr;
      this.m_ptr = (ON_Sphere*) null;
      this.m_bDoDelete = false;
      this.m_pOwnerObject = owner;
    }

    /// <summary>
    /// Writable wrapper with no owner; handleDelete decides whether Dispose frees ptr.
    /// </summary>
    internal unsafe OnSphere(ON_Sphere* ptr, bool handleDelete)
    {
      this.m_bDoDelete = handleDelete;
      this.m_ptr = ptr;
      this.m_cptr = ptr;
      this.m_pOwnerObject = null;
    }

    internal unsafe OnSphere(ON_Sphere* ptr, bool handleDelete, object owner)
    {
      this.m_bDoDelete = handleDelete;
      this.m_ptr = ptr;
      this.m_cptr = ptr;
      this.m_pOwnerObject = owner;
    }

    /// <summary>
    /// After this call, Dispose clears the pointers without freeing anything, so whoever takes
    /// ownership must free the native object.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      this.m_bDoDelete = false;
    }
    /// <summary>
    /// Sets both pointers with no checks; passing null for ptr turns the wrapper into a read-only
    /// view.
    /// </summary>
    internal unsafe void SetPointers(ON_Sphere* cptr, ON_Sphere* ptr)
    {
      this.m_cptr = cptr;
      this.m_ptr = ptr;
    }

    protected void SetDoDeleteFlag(bool on)
    {
      this.m_bDoDelete = on;
    }

    /// <summary>
    /// Attaches ptr only to a wrapper that has no pointers yet and only when ptr is non-zero, and
    /// returns whether it did. For example, a wrapper from the ValueType constructor given a
    /// non-zero ptr with bConstOnly true gets m_cptr set, keeps m_ptr null, and returns true; a
    /// second call returns false and changes nothing. Ownership is not touched, so SetDoDeleteFlag
    /// is needed if Dispose should free the memory.
    /// </summary>
    protected unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly)
    {
      bool bAdjusted = false;
      ON_Sphere* m_cptr = this.m_cptr;
      ON_Sphere* m_ptr = this.m_ptr;
      if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
      {
        this.m_cptr = (ON_Sphere*)((void*)ptr);
        if (!bConstOnly)
          this.m_ptr = (ON_Sphere*)((void*)ptr);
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
    /// Reports m_cptr, so read-only views still expose their address; after Dispose the value is
    /// zero.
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
    /// Both branches release the same way. The native object is destroyed and freed only when m_ptr
    /// is set, this wrapper owns it, and Module.g_InShutDown is false; during shutdown the memory
    /// is left alone. The pointers and the ownership flag are then cleared, so a repeated Dispose
    /// does nothing.
    /// </summary>
    protected virtual unsafe void Dispose(bool disposing)
    {
      if (disposing)
      {
        bool shouldShutDown = Module.g_InShutDown;
        unsafe
        {
          ON_Sphere* pThis = this.m_ptr;
          if ((IntPtr) pThis != IntPtr.Zero && this.m_bDoDelete && !shouldShutDown)
          {
            Module.ON_Sphere_Dispose(pThis);
            Module.delete((void*) pThis);
          }
          this.m_bDoDelete = false;
          this.m_ptr = (ON_Sphere*) null;
          this.m_cptr = (ON_Sphere*) null;
          GC.SuppressFinalize((object) this);
        }
      }
      else
      {
        bool shouldShutDown = Module.g_InShutDown;
        unsafe
        {
          ON_Sphere* pThis = this.m_ptr;
          if ((IntPtr) pThis != IntPtr.Zero && this.m_bDoDelete && !shouldShutDown)
          {
            Module.ON_Sphere_Dispose(pThis);
            Module.delete((void*) pThis);
          }
          this.m_bDoDelete = false;
          this.m_ptr = (ON_Sphere*) null;
          this.m_cptr = (ON_Sphere*) null;
        }
      }
    }

    /// <summary>
    /// Zero yields null. isConst builds a read-only view that never deletes but keeps owner,
    /// so doDelete is ignored in that case.
    /// </summary>
    public static unsafe OnSphere WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnSphere((ON_Sphere*) ((void*) ptr), owner);
      return new OnSphere((ON_Sphere*) ((void*) ptr), doDelete, owner);
    }

    /// <summary>
    /// Behaves like the overload above but records no owner.
    /// </summary>
    public static unsafe OnSphere WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnSphere((ON_Sphere*) ((void*) ptr), (object) null);
      return new OnSphere((ON_Sphere*) ((void*) ptr), doDelete, (object) null);
    }
    /// <summary>
    /// Through the interface the plane is always a read-only view, even when this sphere is
    /// writable. The sphere's start address is reinterpreted as a plane pointer, and this sphere is
    /// passed as the owner.
    /// </summary>
    unsafe IOnPlane MIROZO.OpenNURBS.IOnSphere.plane
    {
      get
      {
        OnPlane onplane = new OnPlane((ON_Plane*)this.m_cptr, (object)this);
        return onplane;
      }
    }
    /// <summary>
    /// Returns a writable plane view when this sphere is writable and a read-only one otherwise;
    /// both reinterpret the sphere's start address as the plane.
    /// </summary>
    public unsafe OnPlane plane
    {
      get
      {
        ON_Sphere* m_ptr = this.m_ptr;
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
    /// Reads and writes the double stored 128 bytes into the native object directly, without a
    /// native call; the setter requires a writable wrapper.
    /// </summary>
    public unsafe double radius
    {
      get
      {
        double radius;
        radius = *(double*)((byte*)(void*)this.m_cptr + 128);
        return radius;
      }
      set
      {
        ON_Sphere* m_ptr = this.m_ptr;
        if (m_ptr == null)
          throw new ConstException("OnSphere", "property_radius");
        *(double*)((byte*)(void*)m_ptr + 128) = value;
      }
    }


    #endregion

    #region member methods
    /// <summary>
    /// Works on read-only views too, because queries go through m_cptr.
    /// </summary>
    public unsafe bool IsValid()
    {
      return Module.ON_Sphere_IsValid(this.m_cptr);
    }

    /// <summary>
    /// Rebuilds the wrapped sphere in place, so it needs a writable wrapper and a concrete
    /// On3dPoint center.
    /// </summary>
    public unsafe bool Create(IOn3dPoint center, double radius)
    {
      ON_Sphere* m_ptr = this.m_ptr;
      if (m_ptr == null)
        throw new ConstException("OnSphere", "Create");
      ON_3dPoint* m_cptr = ((On3dPoint) center).constPointer;
      return Module.ON_Sphere_Create(m_ptr, m_cptr, radius);
    }
    public unsafe double Diameter()
    {
      return Module.ON_Sphere_Diameter(this.m_cptr);
    }
    /// <summary>
    /// Every Rotate overload needs a writable wrapper and a concrete On3dVector axis, read through
    /// its m_cptr. The angle is given either in radians or as its sine and cosine.
    /// </summary>
    public unsafe bool Rotate(double angle_radians, IOn3dVector axis_of_rotation, IOn3dPoint center_of_rotation)
    {
      ON_Sphere* m_ptr = this.m_ptr;
      if (m_ptr == null)
        throw new ConstException("OnSphere", "Rotate");
      ON_3dVector* m_cptr = ((On3dVector) axis_of_rotation).m_cptr;
      ON_3dPoint* pCenter = ((On3dPoint) center_of_rotation).constPointer;
      return Module.ON_Sphere_Rotate(m_ptr, angle_radians, m_cptr, pCenter);
    }

    public unsafe bool Rotate(double sin_angle, double cos_angle, IOn3dVector axis_of_rotation, IOn3dPoint center_of_rotation)
    {
      ON_Sphere* m_ptr = this.m_ptr;
      if (m_ptr == null)
        throw new ConstException("OnSphere", "Rotate");
      ON_3dVector* m_cptr = ((On3dVector) axis_of_rotation).m_cptr;
      ON_3dPoint* pCenter = ((On3dPoint) center_of_rotation).constPointer;
      return Module.ON_Sphere_Rotate(m_ptr, sin_angle, cos_angle, m_cptr, pCenter);
    }

    public unsafe bool Rotate(double angle_radians, IOn3dVector axis_of_rotation)
    {
      ON_Sphere* m_ptr = this.m_ptr;
      if (m_ptr == null)
        throw new ConstException("OnSphere", "Rotate");
      ON_3dVector* m_cptr = ((On3dVector) axis_of_rotation).m_cptr;
      return Module.ON_Sphere_Rotate(m_ptr, angle_radians, m_cptr);
    }

    public unsafe bool Rotate(double sin_angle, double cos_angle, IOn3dVector axis_of_rotation)
    {
      ON_Sphere* m_ptr = this.m_ptr;
      if (m_ptr == null)
        throw new ConstException("OnSphere", "Rotate");
      ON_3dVector* m_cptr = ((On3dVector) axis_of_rotation).m_cptr;
      return Module.ON_Sphere_Rotate(m_ptr, sin_angle, cos_angle, m_cptr);
    }
    public unsafe bool Translate(IOn3dVector arg1)
    {
      ON_Sphere* m_ptr = this.m_ptr;
      if (m_ptr == null)
        throw new ConstException("OnSphere", "Translate");
      ON_3dVector* m_cptr = ((On3dVector) arg1).m_cptr;
      return Module.ON_Sphere_Translate(m_ptr, m_cptr);
    }
    /// <summary>
    /// The transform is read through OnXform.m_cptr, so arg1 must be that concrete type.
    /// </summary>
    public unsafe bool Transform(IOnXform arg1)
    {
      ON_Sphere* m_ptr = this.m_ptr;
      if (m_ptr == null)
        throw new ConstException("OnSphere", "Transform");
      ON_Xform* m_cptr = ((OnXform) arg1).m_cptr;
      return Module.ON_Sphere_Transform(m_ptr, m_cptr);
    }
    /// <summary>
    /// Fills the surface wrapped by arg1 through its writable pointer; arg1 itself is never
    /// reassigned despite the ref, and a null arg1 throws NullReferenceException.
    /// </summary>
    public unsafe int GetNurbForm(ref OnNurbsSurface arg1)
    {
      ON_NurbsSurface* m_ptr = arg1.m_ptr;
      return Module.ON_Sphere_GetNurbForm_s(this.m_cptr, m_ptr);
    }
    /// <summary>
    /// Passes null as the target surface; a null result yields null, and any other result is
    /// wrapped in a new OnRevSurface with true passed as its second argument.
    /// </summary>
    public unsafe OnRevSurface RevSurfaceForm()
    {
      ON_RevSurface* pRevSurface = Module.ON_Sphere_RevSurfaceForm_s(this.m_cptr, (ON_RevSurface*) null);
      if (IntPtr.Zero == (IntPtr) (void*) pRevSurface)
      {
        OnRevSurface onRevSurface = (OnRevSurface) null;
        return onRevSurface;
      }
      OnRevSurface onRevSurface1 = new OnRevSurface(pRevSurface, true, null);
      return onRevSurface1;
    }

    /// <summary>
    /// When srf is given, its writable pointer is offered as the target. If srf wraps address A and
    /// the call returns A, srf itself is returned. If the call returns another address B, B gets a
    /// fresh wrapper. If the call returns null, the method returns null.
    /// </summary>
    public unsafe OnRevSurface RevSurfaceForm(OnRevSurface srf)
    {
      ON_RevSurface* pRevSurface1 = (ON_RevSurface*) null;
      if (srf != null)
        pRevSurface1 = srf.m_ptr;
      ON_RevSurface* pRevSurface = Module.ON_Sphere_RevSurfaceForm_s(this.m_cptr, pRevSurface1);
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

    /// <summary>
    /// Each latitude or longitude method returns a new OnCircle that the native call fills from
    /// this sphere; the sphere is only read.
    /// </summary>
    public unsafe OnCircle LatitudeRadians(double latitude_radians)
    {
      OnCircle rc = new OnCircle();
      Module.ON_Sphere_LatitudeRadians(m_cptr, latitude_radians, rc.m_ptr);
      return rc;
    }

    public unsafe OnCircle LatitudeDegrees(double latitude_degrees)
    {
      OnCircle rc = new OnCircle();
      Module.ON_Sphere_LatitudeDegrees(m_cptr, latitude_degrees, rc.m_ptr);
      return rc;
    }

    public unsafe OnCircle LongitudeRadians(double longitude_radians)
    {
      OnCircle rc = new OnCircle();
      Module.ON_Sphere_LongitudeRadians(m_cptr, longitude_radians, rc.m_ptr);
      return rc;
    }

    public unsafe OnCircle LongitudeDegrees(double longitude_degrees)
    {
      OnCircle rc = new OnCircle();
      Module.ON_Sphere_LongitudeDegrees(m_cptr, longitude_degrees, rc.m_ptr);
      return rc;
    }

    /// <summary>
    /// Center, poles, PointAt, NormalAt and BoundingBox share one pattern: allocate a fresh managed
    /// result, let the native call write into its m_ptr, and return it.
    /// </summary>
    public unsafe On3dPoint Center()
    {
      On3dPoint rc = new On3dPoint();
      Module.ON_Sphere_Center(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe On3dPoint NorthPole()
    {
      On3dPoint rc = new On3dPoint();
      Module.ON_Sphere_NorthPole(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe On3dPoint SouthPole()
    {
      On3dPoint rc = new On3dPoint();
      Module.ON_Sphere_SouthPole(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe On3dPoint PointAt(double longitude_radians, double latitude_radians)
    {
      On3dPoint rc = new On3dPoint();
      Module.ON_Sphere_PointAt(m_cptr, longitude_radians, latitude_radians, rc.m_ptr);
      return rc;
    }

    public unsafe On3dVector NormalAt(double longitude_radians, double latitude_radians)
    {
      On3dVector rc = new On3dVector();
      Module.ON_Sphere_NormalAt(m_cptr, longitude_radians, latitude_radians, rc.m_ptr);
      return rc;
    }

    public unsafe OnBoundingBox BoundingBox()
    {
      OnBoundingBox rc = new OnBoundingBox();
      Module.ON_Sphere_BoundingBox(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe On3dPoint ClosestPointTo(IOn3dPoint test_point)
    {
      On3dPoint rc = new On3dPoint();
      // A null test_point is forwarded as a null pointer rather than rejected here.
      Module.ON_Sphere_ClosestPointTo(m_cptr, test_point == null ? null : ((On3dPoint)test_point).constPointer, rc.m_ptr);
      return rc;
    }

    /// <summary>
    /// Returns the native success flag and writes the angles of the closest point into the ref
    /// arguments.
    /// </summary>
    public unsafe bool ClosestPointTo(IOn3dPoint test_point, ref double longitude_radians, ref double latitude_radians)
    {
      return Module.ON_Sphere_ClosestPointTo(m_cptr, test_point == null ? null : ((On3dPoint)test_point).constPointer, ref longitude_radians, ref latitude_radians);
    }
  }
}
