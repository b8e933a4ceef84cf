/*
 * Wraps a native event record in unmanaged memory that relates curve A to curve B or surface B,
 * judging by IsValid's arguments. It exposes the record's type, points, parameters and directions,
 * plus native validity and classification calls. It uses a two-pointer scheme: a read pointer
 * serves every getter and query, and a write pointer, null when read-only, gates every setter with
 * ConstException. Fixed-size array fields are reached through paired get_/set_ methods or an
 * indexer, each bound-checking its index. Memory allocated by the public constructor is owned and
 * freed on Dispose; attached memory is freed only if the delete flag is set.
 */
namespace MIROZO.OpenNURBS {
using System;

public class OnX_EVENT : IOnX_EVENT, IDisposable {
  internal unsafe ON_X_EVENT* m_ptr;
  internal unsafe ON_X_EVENT* constNativePointer;
  internal object m_pOwnerObject;
  internal bool m_bDoDelete;
  public unsafe OnX_EVENT() {
    m_bDoDelete = true;
    // Allocates 256 raw bytes for the record. A null result leaves the wrapper empty.
    ON_X_EVENT* mem = (ON_X_EVENT*)OpenNURBSNative.@new(256u);
    ON_X_EVENT* ptr = null;
    if (mem != null) {
      try {
        ptr = OpenNURBSNative.XEventConstruct(mem);
      }
      catch {
        // Frees the raw block if construction throws, then rethrows.
        OpenNURBSNative.delete((void*)mem);
        throw;
      }
    }
    m_ptr = ptr;
    constNativePointer = ptr;
  }


  /// <summary>
  /// Leaves the wrapper empty and not owning, so SetNativePointers can attach memory later.
  /// </summary>
  protected unsafe OnX_EVENT(System.ValueType s) {
    m_ptr = null;
    constNativePointer = null;
  }

  /// <summary>
  /// Read-only attachment: m_ptr stays null and the delete flag is false, so this wrapper never
  /// frees the memory.
  /// </summary>
  internal unsafe OnX_EVENT(ON_X_EVENT *ptr, object owner) {
    constNativePointer = ptr;
    m_ptr = null;
    m_bDoDelete = false;
    m_pOwnerObject = owner;
  }

  internal unsafe OnX_EVENT(ON_X_EVENT *ptr, bool handleDelete) {
    m_bDoDelete = handleDelete;
    m_ptr = ptr;
    constNativePointer = ptr;
    m_pOwnerObject = null;
  }

  internal unsafe OnX_EVENT(ON_X_EVENT *ptr, bool handleDelete, object owner) {
    m_bDoDelete = handleDelete;
    m_ptr = ptr;
    constNativePointer = ptr;
    m_pOwnerObject = owner;
  }

  internal virtual void ReleaseOwnership() {
    m_bDoDelete = false;
  }

  internal unsafe void SetPointers(ON_X_EVENT * cptr, ON_X_EVENT *ptr) {
    constNativePointer = cptr;
    m_ptr = ptr;
  }

  protected void SetDoDeleteFlag(bool on) {
      m_bDoDelete = on;
  }
  /// <summary>
  /// Succeeds only once, when both pointers are null and ptr is non-zero. bConstOnly leaves the
  /// write view null.
  /// </summary>
  protected unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly) {
    if( constNativePointer==null && m_ptr==null && ptr!=IntPtr.Zero ) {
       constNativePointer = (ON_X_EVENT*)ptr.ToPointer();
       if( !bConstOnly )   m_ptr = (ON_X_EVENT*)ptr.ToPointer();
       return true;
    }
    return false;
  }
  protected void SetOwnerReference(object owner) {
    m_pOwnerObject   = owner;
  }

  public unsafe IntPtr InternalPointer {
    get {
        IntPtr rc = new IntPtr(constNativePointer);
        return rc;
    }
  }

  /// <summary>
  /// Frees the owned block with delete only when writable, owned and not in shutdown. It then
  /// clears every field, so repeat calls do nothing native, and suppresses finalization.
  /// </summary>
  private unsafe void DisposeEverything() {
    ON_X_EVENT * ptr = m_ptr;
    if (ptr != null && m_bDoDelete && !OpenNURBSNative.g_InShutDown) {
      OpenNURBSNative.delete((void *)ptr);
    }
    m_bDoDelete = false;
    m_ptr = null;
    constNativePointer = null;
    System.GC.SuppressFinalize(this);
  }

  /// <summary>
  /// Same release as DisposeEverything without suppressing finalization; used when Dispose(false)
  /// runs.
  /// </summary>
  private unsafe void CheckedDispose() {
    ON_X_EVENT * ptr = m_ptr;
    if (ptr != null && m_bDoDelete && !OpenNURBSNative.g_InShutDown) {
      OpenNURBSNative.delete((void *)ptr);
    }
    m_bDoDelete = false;
    m_ptr = null;
    constNativePointer = null;
  }
  public static unsafe OnX_EVENT WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner) {
     // A zero pointer gives null. With isConst the wrapper is read-only and never frees the
     // memory, whatever doDelete says.
     if( ptr==System.IntPtr.Zero ) return null;
     if( isConst ) return new OnX_EVENT((ON_X_EVENT*)ptr.ToPointer(),owner);
     return new OnX_EVENT((ON_X_EVENT*)ptr.ToPointer(), doDelete, owner );
  }

  public static unsafe OnX_EVENT WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete) {
     if( ptr==System.IntPtr.Zero ) return null;
     if( isConst ) return new OnX_EVENT((ON_X_EVENT*)ptr.ToPointer(), null);
     return new OnX_EVENT((ON_X_EVENT*)ptr.ToPointer(), doDelete, null );
  }

  /// <summary>
  /// The native int is cast to the enum with no range check, so any stored value comes through
  /// unchanged.
  /// </summary>
  public unsafe IOnX_EVENT.TYPE m_type {
    get {
      ON_X_EVENT *ptr = constNativePointer;
      return (IOnX_EVENT.TYPE)ptr->m_type;
    }

    set {
      ON_X_EVENT * ptr = m_ptr;
      if (ptr == null) throw new ConstException("OnX_EVENT", "property_m_type");
      ptr->m_type = (int)value;
    }
  }

  /// <summary>
  /// m_pointA starts 16 bytes into the record. Adding index1 to an ON_3dPoint pointer steps one
  /// whole three-double point, so index 1 sits at byte 40 and the pair ends at byte 64, where
  /// m_pointB begins.
  /// </summary>
  unsafe IOn3dPoint IOnX_EVENT.get_m_pointA(int index1) {     if( (uint)index1>=2 ) throw new IndexOutOfRangeException();  return new On3dPoint((ON_3dPoint*)((byte*)constNativePointer + 16) + index1, this);  }
  public unsafe On3dPoint get_m_pointA(int index1) {

      ON_X_EVENT * ptr = m_ptr;
      // A read-only record yields a point over the read view. A writable one passes the write view
      // with false for the delete flag, so the point addresses memory inside this record.
      if( ptr==null ) {
        if( (uint)index1>=2 ) throw new IndexOutOfRangeException();
        return new On3dPoint((ON_3dPoint*)((byte*)constNativePointer + 16) + index1, this);
      }
      if( (uint)index1>=2 ) throw new IndexOutOfRangeException();
      return new On3dPoint((ON_3dPoint*)((byte*)ptr + 16) + index1, false, this );
  }

  /// <summary>
  /// m_pointB begins at byte 64 and is indexed the same way as m_pointA.
  /// </summary>
  unsafe IOn3dPoint IOnX_EVENT.get_m_pointB(int index1) {     if( (uint)index1>=2 ) throw new IndexOutOfRangeException();  return new On3dPoint((ON_3dPoint*)((byte*)constNativePointer + 64) + index1, this);  }
  public unsafe On3dPoint get_m_pointB(int index1) {

      ON_X_EVENT * ptr = m_ptr;
      if( ptr==null ) {
        if( (uint)index1>=2 ) throw new IndexOutOfRangeException();
        return new On3dPoint((ON_3dPoint*)((byte*)constNativePointer + 64) + index1, this);
      }
      if( (uint)index1>=2 ) throw new IndexOutOfRangeException();
      return new On3dPoint((ON_3dPoint*)((byte*)ptr + 64) + index1, false, this );
  }

  /// <summary>
  /// Array lengths differ: m_a, m_dirA, m_dirB and m_nodeA_t accept indices 0–1, while m_b and the
  /// m_nodeB_t indexer accept 0–3. The uint cast makes negative indices fail the same test.
  /// </summary>
  public unsafe double get_m_a(int index1) {
    if ((uint)index1 < 2)
      return constNativePointer->m_a[index1];
    throw new IndexOutOfRangeException();
  }

  /// <summary>
  /// Setters check the write view first, so a read-only wrapper throws ConstException even for a
  /// bad index.
  /// </summary>
  public unsafe void set_m_a(int index1, double arg) {
    ON_X_EVENT * ptr = m_ptr;
    if (ptr == null) throw new ConstException("OnX_EVENT", "property_m_a");
    if ((uint)index1 < 2)
        ptr->m_a[index1] = arg;
    else
        throw new IndexOutOfRangeException();
  }

  public unsafe double get_m_b(int index1) {
    if ((uint)index1 < 4)
      return constNativePointer->m_b[index1];
    throw new IndexOutOfRangeException();
  }

  public unsafe void set_m_b(int index1, double arg) {
    ON_X_EVENT * ptr = m_ptr;
    if (ptr == null) throw new ConstException("OnX_EVENT", "property_m_b");
    if ((uint)index1 < 4)
        ptr->m_b[index1] = arg;
    else
        throw new IndexOutOfRangeException();
  }

  /// <summary>
  /// Directions are stored as native ints and cast to the enum without validation.
  /// </summary>
  public unsafe IOnX_EVENT.DIRECTION get_m_dirA(int index1) {
    if ((uint)index1 < 2)
      return (IOnX_EVENT.DIRECTION)constNativePointer->m_dirA[index1];
    throw new IndexOutOfRangeException();
  }

  public unsafe void set_m_dirA(int index1, IOnX_EVENT.DIRECTION arg) {
    ON_X_EVENT * ptr = m_ptr;
    if (ptr == null) throw new ConstException("OnX_EVENT", "property_m_dirA");
    if ((uint)index1 < 2)
        ptr->m_dirA[index1] = (int)arg;
    else
        throw new IndexOutOfRangeException();
  }

  public unsafe IOnX_EVENT.DIRECTION get_m_dirB(int index1) {
    if ((uint)index1 < 2)
      return (IOnX_EVENT.DIRECTION)constNativePointer->m_dirB[index1];
    throw new IndexOutOfRangeException();
  }

  public unsafe void set_m_dirB(int index1, IOnX_EVENT.DIRECTION arg) {
    ON_X_EVENT * ptr = m_ptr;
    if (ptr == null) throw new ConstException("OnX_EVENT", "property_m_dirB");
    if ((uint)index1 < 2)
        ptr->m_dirB[index1] = (int)arg;
    else
        throw new IndexOutOfRangeException();
  }

  public unsafe double get_m_nodeA_t(int index1) {
    if ((uint)index1 < 2)
      return constNativePointer->m_nodeA_t[index1];
    throw new IndexOutOfRangeException();
  }

  public unsafe void set_m_nodeA_t(int index1, double arg) {
    ON_X_EVENT * ptr = m_ptr;
    if (ptr == null) throw new ConstException("OnX_EVENT", "property_m_nodeA_t");
    if ((uint)index1 < 2)
        ptr->m_nodeA_t[index1] = arg;
    else
        throw new IndexOutOfRangeException();
  }

  /// <summary>
  /// Exposed under the name m_nodeB_t, with four entries.
  /// </summary>
  [System.Runtime.CompilerServices.IndexerName("m_nodeB_t")]
  public unsafe double this[int index1] {
    set {
      ON_X_EVENT * ptr = m_ptr;
      if (ptr == null) throw new ConstException("OnX_EVENT", "property_m_nodeB_t");
      if ((uint)index1 < 4)
        ptr->m_nodeB_t[index1] = value;
      else
        throw new IndexOutOfRangeException();
    }
    get {
      if ((uint)index1 < 4)
        return constNativePointer->m_nodeB_t[index1];
      throw new IndexOutOfRangeException();
    }
  }

  /// <summary>
  /// The field is stored natively as int and exposed as uint through plain casts in both
  /// directions.
  /// </summary>
  public unsafe uint m_x_eventsn {
    get {
      ON_X_EVENT *ptr = constNativePointer;
      return (uint)ptr->m_x_eventsn;
    }

    set {
      ON_X_EVENT * ptr = m_ptr;
      if (ptr == null) throw new ConstException("OnX_EVENT", "property_m_x_eventsn");
      ptr->m_x_eventsn = (int)value;
    }
  }

  /// <summary>
  /// A null text_log throws NullReferenceException here, unlike IsValid, which accepts a null log.
  /// </summary>
  public unsafe void Dump(ref OnTextLog text_log) {
    OpenNURBSNative.XEventDump(constNativePointer, text_log.m_ptr);
  }

  /// <summary>
  /// Every reference argument is optional, and each null becomes a null native pointer. Non-null
  /// arguments must be the concrete wrapper types, or the casts throw InvalidCastException.
  /// </summary>
  public unsafe bool IsValid(OnTextLog text_log,double intersection_tolerance,double overlap_tolerance,IOnCurve curveA,IOnInterval curveA_domain,IOnCurve curveB,IOnInterval curveB_domain,IOnSurface surfaceB,IOnInterval surfaceB_domain0,IOnInterval surfaceB_domain1) {
    ON_TextLog *p_arg1 = null;
    if( text_log != null ) p_arg1 = text_log.m_ptr;
    ON_Curve *p_arg6 = null;
    OnCurve temp_OnCurve6 = (OnCurve)curveA;
    if( temp_OnCurve6 != null ) p_arg6 = temp_OnCurve6.m_cptr;
    ON_Interval *p_arg7 = null;
    OnInterval temp_OnInterval7 = (OnInterval)curveA_domain;
    // Comparing as object forces a reference test and bypasses any == operator OnInterval may
    // define.
    if( (object)temp_OnInterval7 != null ) p_arg7 = temp_OnInterval7.m_cptr;
    ON_Curve *p_arg8 = null;
    OnCurve temp_OnCurve8 = (OnCurve)curveB;
    if( temp_OnCurve8 != null ) p_arg8 = temp_OnCurve8.m_cptr;
    ON_Interval *p_arg9 = null;
    OnInterval temp_OnInterval9 = (OnInterval)curveB_domain;
    if( (object)temp_OnInterval9 != null ) p_arg9 = temp_OnInterval9.m_cptr;
    ON_Surface *p_arg10 = null;
    OnSurface temp_OnSurface10 = (OnSurface)surfaceB;
    if( temp_OnSurface10 != null ) p_arg10 = temp_OnSurface10.m_cptr;
    ON_Interval *p_arg11 = null;
    OnInterval temp_OnInterval11 = (OnInterval)surfaceB_domain0;
    if( (object)temp_OnInterval11 != null ) p_arg11 = temp_OnInterval11.m_cptr;
    ON_Interval *p_arg12 = null;
    OnInterval temp_OnInterval12 = (OnInterval)surfaceB_domain1;
    if( (object)temp_OnInterval12 != null ) p_arg12 = temp_OnInterval12.m_cptr;
    return OpenNURBSNative.XEventIsValid(constNativePointer, p_arg1, intersection_tolerance, overlap_tolerance, p_arg6, p_arg7, p_arg8, p_arg9, p_arg10, p_arg11, p_arg12);
  }
  /// <summary>
  /// Copies one end of src into one end of dst through dst's write pointer, so a read-only dst
  /// cannot receive it. dst is passed by ref but never reassigned.
  /// </summary>
  public static unsafe void CopyEventPart(IOnX_EVENT src,int src_end,ref OnX_EVENT dst,int dst_end) {
    OpenNURBSNative.XEventCopyEventPart(((OnX_EVENT)src).constNativePointer, src_end, dst.m_ptr, dst_end);
  }
  /// <summary>
  /// Static forwarders that need no instance or native record.
  /// </summary>
  public static double IntersectionTolerance(double intersection_tolerance) {
    return OpenNURBSNative.XEventIntersectionTolerance(intersection_tolerance);
  }
  public static double OverlapTolerance(double intersection_tolerance,double overlap_tolerance) {
    return OpenNURBSNative.XEventOverlapTolerance(intersection_tolerance, overlap_tolerance);
  }

  /// <summary>
  /// The classification queries read the stored record through the read view, so they work on
  /// read-only wrappers too.
  /// </summary>
  public unsafe bool IsPointEvent() {
    return OpenNURBSNative.XEventIsPointEvent(constNativePointer);
  }

  public unsafe bool IsOverlapEvent() {
    return OpenNURBSNative.XEventIsOverlapEvent(constNativePointer);
  }

  public unsafe bool IsCCXEvent() {
    return OpenNURBSNative.XEventIsCCXEvent(constNativePointer);
  }

  public unsafe bool IsCSXEvent() {
    return OpenNURBSNative.XEventIsCSXEvent(constNativePointer);
  }

  /// <summary>
  /// Both branches release owned memory and clear the fields; only the disposing branch also
  /// suppresses finalization itself.
  /// </summary>
  protected virtual void Dispose(bool disposing) {
    if (disposing) {
       DisposeEverything();
    }
    else {
        CheckedDispose();
    }
  }
  public void Dispose() {
    Dispose(true);
    System.GC.SuppressFinalize(this);
  }

}
}
