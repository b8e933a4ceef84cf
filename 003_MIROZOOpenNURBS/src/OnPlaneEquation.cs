/*
 * Exposes a native ON_PlaneEquation as an On3dVector subclass. The same native address is kept
 * twice, as ON_PlaneEquation pointers here and as ON_3dVector pointers in the base, so the
 * inherited vector members and the plane members here act on one object. A null m_ptr marks a
 * read-only wrap, on which the Constant setter, Create and Transform throw ConstException.
 * ValueAt, the minimum and maximum queries and ClosestPointTo read through m_cptr.
 */
using System;

namespace MIROZO.OpenNURBS
{
  public partial class OnPlaneEquation : On3dVector, IOnPlaneEquation
  {
    /// <summary>
    /// These shadow the base pointers; SetPointers and SetNativePointers update both layers so they
    /// stay in step.
    /// </summary>
    internal unsafe ON_PlaneEquation* m_ptr;
    internal unsafe ON_PlaneEquation* m_cptr;

    /// <summary>
    /// Read-only wrap: the base receives the same address and owner, while m_ptr here stays null.
    /// </summary>
    internal unsafe OnPlaneEquation(ON_PlaneEquation* ptr, object owner) : base((ON_3dVector*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    internal unsafe OnPlaneEquation(ON_PlaneEquation* ptr, bool handleDelete, object owner) : base((ON_3dVector*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }


    /// <summary>
    /// Sets this type's pointers and the base's together, so reads and writes through either view
    /// use the same memory.
    /// </summary>
    internal unsafe void SetPointers(ON_PlaneEquation* cptr, ON_PlaneEquation* ptr)
    {
      m_cptr = cptr;
      base.m_cptr = (ON_3dVector *)cptr;
      m_ptr = ptr;
      base.m_ptr = (ON_3dVector *)ptr;
    }

    /// <summary>
    /// Attaches only when this layer's pointers are still null and ptr is nonzero, then passes the
    /// same pointer to the base, whose result is not checked.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if ((null == m_cptr) && (null == m_ptr) && (ptr != IntPtr.Zero))
      {
        m_cptr = (ON_PlaneEquation*)ptr.ToPointer();
        if (false == bConstOnly) m_ptr = (ON_PlaneEquation*)ptr.ToPointer();
				base.SetNativePointers(ptr, bConstOnly);
        return true;
      }
      return false;
    }

    /// <summary>
    /// Returns null for a zero pointer. A const wrap ignores doDelete, so the wrapper
    /// never frees that memory but keeps the owner alive.
    /// </summary>
    public static unsafe OnPlaneEquation WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if( ptr == IntPtr.Zero )
        return null;

      if (true == isConst)
      {
        return new OnPlaneEquation((ON_PlaneEquation*)ptr.ToPointer(), owner);
      }
      return new OnPlaneEquation((ON_PlaneEquation*)ptr.ToPointer(), doDelete, owner);
    }

    public static unsafe OnPlaneEquation WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if( ptr == IntPtr.Zero )
        return null;

      if (true == isConst)
      {
        return new OnPlaneEquation((ON_PlaneEquation*)ptr.ToPointer(), null);
      }
      return new OnPlaneEquation((ON_PlaneEquation*)ptr.ToPointer(), doDelete, null);
    }
    /// <summary>
    /// Nulls only this layer's pointers, leaving the base to its own disposal.
    /// </summary>
    private unsafe void ClearPointers()
    {
      m_ptr = default(ON_PlaneEquation*);
      m_cptr = default(ON_PlaneEquation*);
    }


#region property accessors
    public unsafe double Constant
    {
      get { return m_cptr->d; }
      set
      {
        ON_PlaneEquation* raw = m_ptr;
        if (null == raw)
          throw new ConstException("OnPlaneEquation", "property_d");

        raw->d = value;
      }
    }

#endregion

#region methods
    public unsafe override bool IsValid()
    {
      return Module1.ON_PlaneEquation_IsValid(m_cptr);
    }

    /// <summary>
    /// Fills this equation from point P and normal N, passed to native by value; P and N must be
    /// the concrete On3dPoint and On3dVector.
    /// </summary>
    public unsafe bool Create(IOn3dPoint P, IOn3dVector N)
    {
      ON_PlaneEquation* raw = m_ptr;
      if (null == raw)
        throw new ConstException("OnPlaneEquation", "Create");

      On3dPoint _P = (On3dPoint)P;
      ON_3dPoint* _P0 = _P.constPointer;
      On3dVector _N = (On3dVector)N;
      ON_3dVector* _N0 = _N.m_cptr;

      return Module1.ON_PlaneEquation_Create(raw, *_P0, *_N0);
    }

    public unsafe double ValueAt(double x, double y, double z)
    {
      return Module1.ON_PlaneEquation_ValueAt(m_cptr, x, y, z);
    }

    public unsafe double ValueAt(IOn3dVector P)
    {
      On3dVector _P = (On3dVector)P;
      ON_3dVector* _P0 = _P.m_cptr;

      return Module1.ON_PlaneEquation_ValueAt(m_cptr, *_P0);
    }

    public unsafe double ValueAt(IOn4dPoint P)
    {
      On4dPoint _P = (On4dPoint)P;
      ON_4dPoint* _P0 = _P.m_cptr;

      return Module1.ON_PlaneEquation_ValueAt(m_cptr, *_P0);
    }

    public unsafe double ValueAt(IOn3dPoint P)
    {
      On3dPoint _P = (On3dPoint)P;
      ON_3dPoint* _P0 = _P.constPointer;

      return Module1.ON_PlaneEquation_ValueAt(m_cptr, *_P0);
    }

    public unsafe bool Transform(IOnXform xform)
    {
      ON_PlaneEquation* raw = m_ptr;
      if (null == raw)
        throw new ConstException("OnPlaneEquation", "Transform");

      OnXform _xform = (OnXform)xform;
      ON_Xform* _xform0 = _xform.m_cptr;

      return Module1.ON_PlaneEquation_Transform(raw, _xform0);
    }

    public unsafe double MinimumValueAt(IOnBoundingBox bbox)
    {
      OnBoundingBox _bbox = (OnBoundingBox)bbox;
      ON_BoundingBox* _bbox0 = _bbox.m_cptr;

      return Module1.ON_PlaneEquation_MinimumValueAt(m_cptr, _bbox0);
    }

    public unsafe double MaximumValueAt(IOnBoundingBox bbox)
    {
      OnBoundingBox _bbox = (OnBoundingBox)bbox;
      ON_BoundingBox* _bbox0 = _bbox.m_cptr;

      return Module1.ON_PlaneEquation_MaximumValueAt(m_cptr, _bbox0);
    }

    /// <summary>
    /// With disposing, the finally block makes base.Dispose(true) run after ClearPointers despite
    /// the early return; without it, only the base runs and this layer's pointers stay as they are.
    /// </summary>
    protected override void Dispose(bool disposing)
    {
      if (disposing)
      {
        try
        {
          ClearPointers();
          return;
        }
        finally
        {
          base.Dispose(true);
        }
      }
      base.Dispose(false);
    }
#endregion

    /// <summary>
    /// Allocates a fresh owned On3dPoint whose writable pointer receives the result; a null point
    /// reaches native as a null pointer.
    /// </summary>
    public unsafe On3dPoint ClosestPointTo(IOn3dPoint point)
    {
      On3dPoint rc = new On3dPoint();
      Module1.ON_PlaneEquation_ClosestPointTo(m_cptr, point == null ? null : ((On3dPoint)point).constPointer, rc.m_ptr);
      return rc;
    }
  }
}
