/*
 * Wraps a native curve-on-surface object for managed callers. It keeps a typed mutable pointer
 * (m_ptr) and a typed read pointer (m_cptr) next to the pointers held by each base level. Wrappers
 * come from WrapNativePointer, Cast, ConstCast or Duplicate: const wraps leave m_ptr null, while
 * owning wraps set both pointers and pass the delete flag to the base constructor. Dimension reads
 * through m_cptr, so it also works on const wraps. Dispose clears this level's pointers before
 * handing off to the base Dispose.
 */
using System;
using System.Security;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// interface for OnCurveOnSurface
  /// </summary>
  public partial interface IOnCurveOnSurface : IOnCurve
  {
  }
  /// <summary>
  /// codewizard generated code
  /// </summary>
  [CLSCompliant(false)]
  public partial class OnCurveOnSurface : OnCurve, IOnCurveOnSurface
  {
    #region members
    /// <summary>
    /// Each class level declares its own m_ptr and m_cptr, hiding the base fields of the same name;
    /// null here marks a const wrapper.
    /// </summary>
    internal unsafe ON_CurveOnSurface* m_ptr;
    internal unsafe ON_CurveOnSurface* m_cptr;

    /// <summary>
    /// Const form: only the read pointer is set, so this level cannot be used for mutation.
    /// </summary>
    internal unsafe OnCurveOnSurface(ON_CurveOnSurface* ptr, object owner) : base((ON_Curve*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    internal unsafe OnCurveOnSurface(ON_CurveOnSurface* ptr, bool handleDelete, object owner) : base((ON_Curve*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }
    #endregion

    #region constructors
    /// <summary>
    /// Leaves both typed pointers null so SetNativePointers can attach later; on an exception the
    /// base is disposed and the exception rethrown.
    /// </summary>
    protected unsafe OnCurveOnSurface(System.ValueType s)
      : base(s)
    {
      try { m_ptr = null; m_cptr = null; }
      catch (System.Exception) { base.Dispose(true); throw; }
    }

    /// <summary>
    /// The fields at each level hide one another rather than override, so every level's pair is
    /// assigned through a cast to that level's type; skipping one would leave that base level
    /// pointing at a different object.
    /// </summary>
    internal unsafe void SetPointers(ON_CurveOnSurface* cptr, ON_CurveOnSurface* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
      base.m_cptr = (ON_Curve*)cptr;
      base.m_ptr = (ON_Curve*)ptr;
      ((OnGeometry)this).m_cptr = (ON_Geometry*)cptr;
      ((OnGeometry)this).m_ptr = (ON_Geometry*)ptr;
      ((OnObject)this).m_cptr = (ON_Object*)cptr;
      ((OnObject)this).m_ptr = (ON_Object*)ptr;
    }

    /// <summary>
    /// Convenience override. Derived class should always override this.
    /// </summary>
    /// <param name="ptr"></param>
    /// <param name="bConstOnly"></param>
    /// <returns></returns>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      // Attaches only to an empty wrapper and a non-zero pointer. For example, after the ValueType
      // constructor with bConstOnly true, m_cptr gets the address, m_ptr stays null and true is
      // returned; a second call returns false and changes nothing.
      if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
      {
        m_cptr = (ON_CurveOnSurface*)ptr.ToPointer();
        if (!bConstOnly)
          m_ptr = (ON_CurveOnSurface*)ptr.ToPointer();

        base.SetNativePointers(ptr, bConstOnly);
        return true;
      }
      return false;
    }
    #endregion

    #region abstract method overrides
    #endregion

    #region properties

    #endregion properties

    #region methods
    /// <summary>
    /// Internal static construction method to wrap pointer in a managed instance of this type. Hand
    /// coded to support hierarchy of classes with one base class.
    /// </summary>
    /// <param name="ptr"></param>
    /// <param name="isConst"></param>
    /// <param name="doDelete"></param>
    /// <param name="owner"></param>
    /// <returns></returns>
    public static unsafe OnCurveOnSurface WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      // isConst true gives a wrapper with m_ptr null; otherwise both pointers are set and doDelete
      // decides whether the wrapper takes delete responsibility.
      if (ptr == IntPtr.Zero)
        return null;
      // Const wrappers never take delete ownership, so doDelete is ignored here.
      if (isConst)
        return new OnCurveOnSurface((ON_CurveOnSurface*)ptr.ToPointer(), owner);
      return new OnCurveOnSurface((ON_CurveOnSurface*)ptr.ToPointer(), doDelete, owner);
    }

    public static unsafe OnCurveOnSurface WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
       return WrapNativePointer(ptr, isConst, doDelete, null);
    }
    #endregion methods

    #region IDisposable

    private unsafe void ClearPointers()
    {
      m_ptr = null;
      m_cptr = null;
    }
    #endregion
    #region IDuplicate Methods
    #endregion

    #region static conversion methods
    public unsafe OnCurveOnSurface Duplicate()
    {
      // The copy is wrapped with handleDelete true and no owner, so the new wrapper is responsible
      // for it.
      ON_CurveOnSurface* rc = Module1.ON_CurveOnSurface_Duplicate(m_cptr);
      if (rc == null)
        return null;
      return new OnCurveOnSurface(rc, true, null);
    }
    public static unsafe OnCurveOnSurface Cast(OnObject from)
    {
      // Uses the mutable pointer of from, so a const from passes null; the result records from as
      // owner and does not delete.
      ON_CurveOnSurface* rc = Module1.ON_CurveOnSurface_Cast(from.m_ptr);
      if (rc == null)
        return null;

      return new OnCurveOnSurface(rc, false, from);
    }
    public static unsafe IOnCurveOnSurface ConstCast(IOnObject from)
    {
      // The interface must be backed by an OnObject or the cast throws; the result is a const
      // wrapper owned by from.
      ON_CurveOnSurface* rc = Module1.ON_CurveOnSurface_ConstCast(((OnObject)from).m_cptr);
      if (rc == null)
        return null;

      return new OnCurveOnSurface(rc, from);
    }
    #endregion

    /// <summary>
    /// Called by dispose
    /// </summary>
    /// <param name="disposing"></param>
    protected override void Dispose(bool disposing)
    {
      // On the finalizer path this level's pointers are left as they are and only the base Dispose
      // runs.
      if (disposing)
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
        base.Dispose(false);
    }

    public unsafe int Dimension()
    {
      return Module1.ON_CurveOnSurface_Dimension(m_cptr);
    }
  }
}
