/*
 * Wraps a native polycurve, a sequence of segment curves, for managed callers. Methods that change
 * the polycurve take m_ptr and throw ConstException when the wrapper is const, while queries read
 * through m_cptr. Segment accessors return OnCurve wrappers that name this polycurve as owner,
 * whereas HarvestSegment and Duplicate return wrappers that take delete responsibility. The adding
 * methods (Prepend, Append, Insert and the AndMatch forms) clear the added curve's delete flag
 * only when the native call reports success, so the managed curve stops claiming a native segment
 * the polycurve now holds.
 */
using System;
using System.Security;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// interface for OnPolyCurve
  /// </summary>
  public partial interface IOnPolyCurve : IOnCurve
  {
  }
  /// <summary>
  /// codewizard generated code
  /// </summary>
  [CLSCompliant(false)]
  public partial class OnPolyCurve : OnCurve, IOnPolyCurve
  {
    #region members
    /// <summary>
    /// This level's typed pointers hide the base fields of the same name; m_ptr null marks a const
    /// wrapper.
    /// </summary>
    internal unsafe ON_PolyCurve* m_ptr;
    internal unsafe ON_PolyCurve* m_cptr;

    /// <summary>
    /// Const form: only m_cptr is set at this level.
    /// </summary>
    internal unsafe OnPolyCurve(ON_PolyCurve* ptr, object owner) : base((ON_Curve*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    internal unsafe OnPolyCurve(ON_PolyCurve* ptr, bool handleDelete, object owner) : base((ON_Curve*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }
    #endregion

    #region constructors
    /// <summary>
    /// Creates a new native polycurve and wraps it with delete responsibility and no owner.
    /// </summary>
    public unsafe OnPolyCurve() : this(Module1.ON_PolyCurve_New(), true, null) { }
    protected unsafe OnPolyCurve(System.ValueType s)
      : base(s)
    {
      try { m_ptr = null; m_cptr = null; }
      catch (System.Exception) { base.Dispose(true); throw; }
    }

    /// <summary>
    /// Every level's hidden field pair is assigned through a cast to that level's type, so all
    /// levels refer to the same object.
    /// </summary>
    internal unsafe void SetPointers(ON_PolyCurve* cptr, ON_PolyCurve* ptr)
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
      // Fills only an empty wrapper from a non-zero pointer, then lets the base level attach too;
      // it returns false if pointers are already set or ptr is zero.
      if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
      {
        m_cptr = (ON_PolyCurve*)ptr.ToPointer();
        if (!bConstOnly)
          m_ptr = (ON_PolyCurve*)ptr.ToPointer();

        base.SetNativePointers(ptr, bConstOnly);
        return true;
      }
      return false;
    }
    #endregion

    #region abstract method overrides
    #endregion

    #region properties
    public unsafe OnCurve this[int index]
    {
      get
      {
        // The indexer needs m_ptr, so even reading a segment through it throws on a const wrapper;
        // SegmentCurve reads through m_cptr instead.
        ON_PolyCurve* pThis = m_ptr;
        if (null == pThis)
          throw new ConstException("OnPolyCurve", "indexer");
        ON_Curve* rc0 = Module1.ON_PolyCurve_get_this(pThis, index);
        if (null == rc0)
          return null;
        // The segment wrapper does not delete and names this polycurve as owner.
        return new OnCurve(rc0, false, this);
      }
    }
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
    public static unsafe OnPolyCurve WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      // isConst true gives m_ptr null, so every mutating method below throws ConstException on the
      // result.
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnPolyCurve((ON_PolyCurve*)ptr.ToPointer(), owner);
      return new OnPolyCurve((ON_PolyCurve*)ptr.ToPointer(), doDelete, owner);
    }

    public static unsafe OnPolyCurve WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
       return WrapNativePointer(ptr, isConst, doDelete, null);
    }
    public unsafe void Destroy()
    {
      ON_PolyCurve* pThis = m_ptr;
      if (null == pThis)
        throw new ConstException("OnPolyCurve", "Destroy");
      Module1.ON_PolyCurve_Destroy(pThis);
    }
    public unsafe void EmergencyDestroy()
    {
      ON_PolyCurve* pThis = m_ptr;
      if (null == pThis)
        throw new ConstException("OnPolyCurve", "EmergencyDestroy");
      Module1.ON_PolyCurve_EmergencyDestroy(pThis);
    }
    public unsafe bool RemoveShortSegments(double tolerance)
    {
      ON_PolyCurve* pThis = m_ptr;
      if (null == pThis)
        throw new ConstException("OnPolyCurve", "RemoveShortSegments");
      // The one-argument form passes true for the second flag.
      return Module1.ON_PolyCurve_RemoveShortSegments(pThis, tolerance, true);
    }
    public unsafe bool RemoveShortSegments(double tolerance, bool bRemoveShortSegments)
    {
      ON_PolyCurve* pThis = m_ptr;
      if (null == pThis)
        throw new ConstException("OnPolyCurve", "RemoveShortSegments");
      return Module1.ON_PolyCurve_RemoveShortSegments(pThis, tolerance, bRemoveShortSegments);
    }
    public unsafe int Count()
    {
      return Module1.ON_PolyCurve_Count(m_cptr);
    }
    public unsafe IOnCurve[] SegmentCurves()
    {
      // The output has the same length as the native array; null entries stay null and every other
      // entry is wrapped with this polycurve as owner.
      ON_Curve*[] a = Module1.ON_PolyCurve_SegmentCurves(m_cptr);
      IOnCurve[] rc = new IOnCurve[a.Length];
      for (int i = 0; i < a.Length; i++)
        rc[i] = a[i] == null ? null : new OnCurve(a[i], this);
      return rc;
    }

    public unsafe OnCurve SegmentCurve(int segment_index)
    {
      // Reads through m_cptr, so unlike the indexer this works on a const wrapper.
      ON_Curve* rc0 = Module1.ON_PolyCurve_SegmentCurve(m_cptr, segment_index);
      if (null == rc0)
        return null;
      return new OnCurve(rc0, false, this);
    }
    public unsafe double SegmentCurveParameter(double polycurve_parameter)
    {
      return Module1.ON_PolyCurve_SegmentCurveParameter(m_cptr, polycurve_parameter);
    }
    public unsafe double PolyCurveParameter(int segment_index, double segmentcurve_parameter)
    {
      return Module1.ON_PolyCurve_PolyCurveParameter(m_cptr, segment_index, segmentcurve_parameter);
    }
    public unsafe int SegmentIndex(double polycurve_parameter)
    {
      return Module1.ON_PolyCurve_SegmentIndex(m_cptr, polycurve_parameter);
    }
    public unsafe OnCurve FirstSegmentCurve()
    {
      ON_Curve* rc0 = Module1.ON_PolyCurve_FirstSegmentCurve(m_cptr);
      if (null == rc0)
        return null;
      return new OnCurve(rc0, false, this);
    }
    public unsafe OnCurve LastSegmentCurve()
    {
      ON_Curve* rc0 = Module1.ON_PolyCurve_LastSegmentCurve(m_cptr);
      if (null == rc0)
        return null;
      return new OnCurve(rc0, false, this);
    }
    public unsafe int HasGap()
    {
      return Module1.ON_PolyCurve_HasGap(m_cptr);
    }
    public unsafe void Reserve(System.Int32 arg1)
    {
      ON_PolyCurve* pThis = m_ptr;
      if (null == pThis)
        throw new ConstException("OnPolyCurve", "Reserve");
      Module1.ON_PolyCurve_Reserve(pThis, arg1);
    }
    public unsafe bool Prepend(OnCurve curve)
    {
      bool rc;
      ON_PolyCurve* pThis = m_ptr;
      if (null == pThis)
        throw new ConstException("OnPolyCurve", "Prepend");
      // A null curve throws NullReferenceException here, and a const curve passes a null native
      // pointer.
      ON_Curve* ptr0 = curve.m_ptr;
      // A nonzero result means success, and only then is the curve's delete flag cleared; on
      // failure the curve keeps the delete flag it had.
      if (0 != Module1.ON_PolyCurve_Prepend(pThis, ptr0))
      {
        curve.m_bDoDelete = false;
        rc = true;
      } // fixup ownership if AddXXXX function succeeds
      else
      {
        rc = false;
      }
      return rc;
    }
    public unsafe bool Append(OnCurve curve)
    {
      bool rc;
      ON_PolyCurve* pThis = m_ptr;
      if (null == pThis)
        throw new ConstException("OnPolyCurve", "Append");
      ON_Curve* ptr0 = curve.m_ptr;
      // Same ownership handoff as Prepend: the delete flag is cleared only on a nonzero result.
      if (0 != Module1.ON_PolyCurve_Append(pThis, ptr0))
      {
        curve.m_bDoDelete = false;
        rc = true;
      } // fixup ownership if AddXXXX function succeeds
      else
      {
        rc = false;
      }
      return rc;
    }
    public unsafe bool Insert(int index, OnCurve curve)
    {
      bool rc;
      ON_PolyCurve* pThis = m_ptr;
      if (null == pThis)
        throw new ConstException("OnPolyCurve", "Insert");
      ON_Curve* ptr0 = curve.m_ptr;
      // Same handoff; index is passed to the native call unchecked.
      if (0 != Module1.ON_PolyCurve_Insert(pThis, index, ptr0))
      {
        curve.m_bDoDelete = false;
        rc = true;
      } // fixup ownership if AddXXXX function succeeds
      else
      {
        rc = false;
      }
      return rc;
    }
    public unsafe bool PrependAndMatch(OnCurve curve)
    {
      bool rc;
      ON_PolyCurve* pThis = m_ptr;
      if (null == pThis)
        throw new ConstException("OnPolyCurve", "PrependAndMatch");
      ON_Curve* ptr0 = curve.m_ptr;
      // Same handoff as Prepend, done only on a nonzero result.
      if (0 != Module1.ON_PolyCurve_PrependAndMatch(pThis, ptr0))
      {
        curve.m_bDoDelete = false;
        rc = true;
      } // fixup ownership if AddXXXX function succeeds
      else
      {
        rc = false;
      }
      return rc;
    }
    public unsafe bool AppendAndMatch(OnCurve curve)
    {
      bool rc;
      ON_PolyCurve* pThis = m_ptr;
      if (null == pThis)
        throw new ConstException("OnPolyCurve", "AppendAndMatch");
      ON_Curve* ptr0 = curve.m_ptr;
      // Same handoff as Append, done only on a nonzero result.
      if (0 != Module1.ON_PolyCurve_AppendAndMatch(pThis, ptr0))
      {
        curve.m_bDoDelete = false;
        rc = true;
      } // fixup ownership if AddXXXX function succeeds
      else
      {
        rc = false;
      }
      return rc;
    }
    public unsafe bool Remove(int index)
    {
      ON_PolyCurve* pThis = m_ptr;
      if (null == pThis)
        throw new ConstException("OnPolyCurve", "Remove");
      // Counts as success only when the native call returns exactly 1; any other value gives
      // false.
      return (1 == Module1.ON_PolyCurve_Remove(pThis, index)) ? true : false;
    }
    public unsafe bool Remove()
    {
      ON_PolyCurve* pThis = m_ptr;
      if (null == pThis)
        throw new ConstException("OnPolyCurve", "Remove");
      // The parameterless form follows the same exactly-1 rule.
      return (1 == Module1.ON_PolyCurve_Remove(pThis)) ? true : false;
    }
    public unsafe OnCurve HarvestSegment(int index)
    {
      ON_PolyCurve* pThis = m_ptr;
      if (null == pThis)
        throw new ConstException("OnPolyCurve", "HarvestSegment");
      // The returned wrapper has delete responsibility and no owner, so disposing it deletes the
      // harvested segment.
      ON_Curve* rc0 = Module1.ON_PolyCurve_HarvestSegment(pThis, index);
      if (null == rc0)
        return null;
      return new OnCurve(rc0, true, null);
    }
    public unsafe bool IsNested()
    {
      return Module1.ON_PolyCurve_IsNested(m_cptr);
    }
    public unsafe void RemoveNesting()
    {
      ON_PolyCurve* pThis = m_ptr;
      if (null == pThis)
        throw new ConstException("OnPolyCurve", "RemoveNesting");
      Module1.ON_PolyCurve_RemoveNesting(pThis);
    }
    public unsafe bool RemoveNestingEx()
    {
      ON_PolyCurve* pThis = m_ptr;
      if (null == pThis)
        throw new ConstException("OnPolyCurve", "RemoveNestingEx");
      return Module1.ON_PolyCurve_RemoveNestingEx(pThis);
    }
    public unsafe IArraydouble SegmentParameters()
    {
      // The array wrapper names this polycurve as owner and reads through m_cptr, so it also works
      // on const wrappers.
      return new Arraydouble(Module1.ON_PolyCurve_SegmentParameters(m_cptr), this);
    }
    #endregion methods

    #region IDisposable

    /// <summary>
    /// Clears only this level's typed pointers; the base levels keep theirs for base.Dispose.
    /// </summary>
    private unsafe void ClearPointers()
    {
      m_ptr = null;
      m_cptr = null;
    }
    #endregion

    #region static conversion methods
    public unsafe OnPolyCurve Duplicate()
    {
      ON_PolyCurve* rc = Module1.ON_PolyCurve_Duplicate(m_cptr);
      if (rc == null)
        return null;
      // The copy belongs to the new wrapper (handleDelete true, no owner).
      return new OnPolyCurve(rc, true, null);
    }
    public static unsafe OnPolyCurve Cast(OnObject from)
    {
      // Reads the mutable pointer of from, so a const from passes null; the result names from as
      // owner and does not delete.
      ON_PolyCurve* rc = Module1.ON_PolyCurve_Cast(from.m_ptr);
      if (rc == null)
        return null;

      return new OnPolyCurve(rc, false, from);
    }
    public static unsafe IOnPolyCurve ConstCast(IOnObject from)
    {
      // from must be an OnObject or the cast throws; the result is a const wrapper owned by from.
      ON_PolyCurve* rc = Module1.ON_PolyCurve_ConstCast(((OnObject)from).m_cptr);
      if (rc == null)
        return null;

      return new OnPolyCurve(rc, from);
    }
    #endregion

    /// <summary>
    /// Called by dispose
    /// </summary>
    /// <param name="disposing"></param>
    protected override void Dispose(bool disposing)
    {
      // Clearing sits in a try block so base.Dispose(true) still runs if it throws; the finalizer
      // path skips clearing.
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
      return Module1.ON_PolyCurve_Dimension(m_cptr);
    }

    public unsafe bool IsDeformable()
    {
      return Module1.ON_PolyCurve_IsDeformable(m_cptr);
    }

    public unsafe bool IsMorphable()
    {
      return Module1.ON_PolyCurve_IsMorphable(m_cptr);
    }

    public unsafe OnInterval SegmentDomain(int segment_index)
    {
      // A fresh interval is allocated and its m_ptr handed to the native call to fill, so each
      // call returns a separate OnInterval.
      OnInterval rc = new OnInterval();
      Module1.ON_PolyCurve_SegmentDomain(m_cptr, segment_index, rc.m_ptr);
      return rc;
    }

    public unsafe bool ParameterSearch(double t, ref int index, bool bEnableSnap)
    {
      // index is passed by reference, so its value after the call is whatever the native search
      // leaves in it.
      return Module1.ON_PolyCurve_ParameterSearch(m_cptr, t, ref index, bEnableSnap);
    }
  }
}
