//HEADER//////////////////////////////////////////////////////////////////////
//File: OpenNURBS.NET/ON/OnHistoryRecord.cs

//////////////////////////////////////////////////////////////////////////////




using System;
using System.Runtime.InteropServices;
using MIROZO.OpenNURBS;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Definition of a ON_HistoryRecord 
  /// </summary>
  public partial class OnHistoryRecord : OnObject, IOnHistoryRecord
  {
    /// <summary>
    /// Writable native pointer. It is null for a const wrap, and it is not read by any query in
    /// this class.
    /// </summary>
    internal unsafe ON_HistoryRecord * m_ptr;
    /// <summary>
    /// Every query and property in this class reads the native record through this pointer. It is
    /// set for both const and writable wraps.
    /// </summary>
    internal unsafe ON_HistoryRecord * m_cptr;

    /// <summary>
    /// Allocates raw native storage of sizeof(ON_HistoryRecord) and builds the record in it with
    /// ON_HistoryRecord_New. The result is wrapped with handleDelete true and no owner.
    /// </summary>
    public unsafe OnHistoryRecord() : this(Module1.ON_HistoryRecord_New((ON_HistoryRecord*)Module1.@new((uint)sizeof(ON_HistoryRecord))), true, null) { }

    /// <summary>
    /// Const view: only m_cptr is set and m_ptr stays null. The owner object is handed on to the
    /// base class.
    /// </summary>
    internal unsafe OnHistoryRecord(ON_HistoryRecord* ptr, object owner) : base((ON_Object*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    /// <summary>
    /// Writable view: both pointers name the same record. handleDelete and owner go to the base
    /// class.
    /// </summary>
    internal unsafe OnHistoryRecord(ON_HistoryRecord* ptr, bool handleDelete, object owner) : base((ON_Object*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// Keeps this class's typed pointers and the base class's ON_Object pointers in step. Updating
    /// only one pair would leave base members working on a different record than the history
    /// queries here.
    /// </summary>
    internal unsafe void SetPointers(ON_HistoryRecord * cptr, ON_HistoryRecord * ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
      base.m_cptr = (ON_Object *)cptr;
      base.m_ptr = (ON_Object *)ptr;
    }

    /// <summary>
    /// Binds only a wrapper whose two pointers are both still null, and only to a non-zero ptr.
    /// Otherwise it returns false and changes nothing. With bConstOnly true only m_cptr is set. The
    /// base class is bound with the same arguments, so both levels refer to one record.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
      {
        m_cptr = (ON_HistoryRecord *)ptr.ToPointer();
        if (!bConstOnly)
          m_ptr = (ON_HistoryRecord *)ptr.ToPointer();
        base.SetNativePointers(ptr,bConstOnly);
        return true;
      }
      return false;
    }

    /// <summary>
    /// A zero pointer yields null rather than a wrapper around nothing. For a writable wrap,
    /// doDelete is forwarded as handleDelete.
    /// </summary>
    public static unsafe OnHistoryRecord WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
        return null;
      // A const wrap never deletes the native record and ignores doDelete.
      if (isConst)
        return new OnHistoryRecord((ON_HistoryRecord *)ptr.ToPointer(),owner);
      return new OnHistoryRecord((ON_HistoryRecord *)ptr.ToPointer(), doDelete, owner);
    }

    /// <summary>
    /// Same as the four-argument overload, with no owner.
    /// </summary>
    public static unsafe OnHistoryRecord WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnHistoryRecord((ON_HistoryRecord *)ptr.ToPointer(),null);
      return new OnHistoryRecord((ON_HistoryRecord *)ptr.ToPointer(), doDelete, null);
    }

    /// <summary>
    /// Nulls only this class's typed pointers, not the base-class fields that SetPointers also
    /// writes.
    /// </summary>
    private unsafe void ClearPointers() {
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// The native call writes into the storage behind point.m_ptr, so the caller's existing object
    /// is filled in and the ref parameter is never reassigned. point must not be null, since its
    /// m_ptr is read before the call. The vector, xform, color and object-reference getters below
    /// follow the same pattern.
    /// </summary>
    public unsafe bool GetPointValue(int value_id, ref On3dPoint point)
    {
      ON_3dPoint * tmp3 = point.m_ptr;
      return Module1.ON_HistoryRecord_GetPointValue(m_cptr, value_id, tmp3);
    }

    public unsafe bool GetVectorValue(int value_id, ref On3dVector vector)
    {
      ON_3dVector * tmp3 = vector.m_ptr;
      return Module1.ON_HistoryRecord_GetVectorValue(m_cptr, value_id, tmp3);
    }

    public unsafe bool GetXformValue(int value_id, ref OnXform xform)
    {
      ON_Xform * tmp3 = xform.m_ptr;
      return Module1.ON_HistoryRecord_GetXformValue(m_cptr, value_id, tmp3);
    }

    public unsafe bool GetColorValue(int value_id, ref OnColor color)
    {
      ON_Color * tmp3 = color.m_ptr;
      return Module1.ON_HistoryRecord_GetColorValue(m_cptr, value_id, tmp3);
    }

    public unsafe bool GetObjRefValue(int value_id, ref OnObjRef oref)
    {
      ON_ObjRef * tmp3 = oref.m_ptr;
      return Module1.ON_HistoryRecord_GetObjRefValue(m_cptr, value_id, tmp3);
    }

    /// <summary>
    /// Fills an OnObjRef just as GetObjRefValue does, but through a separate native call.
    /// </summary>
    public unsafe bool GetPointOnObjectValue(int value_id, ref OnObjRef oref)
    {
      ON_ObjRef * tmp3 = oref.m_ptr;
      return Module1.ON_HistoryRecord_GetPointOnObjectValue(m_cptr, value_id, tmp3);
    }

    /// <summary>
    /// Each call fills a newly created array wrapper. A zero native result gives null instead of an
    /// empty array. The vector, xform, color and object-reference list getters work the same way.
    /// </summary>
    public unsafe ArrayOn3dPoint GetPointValues(int value_id)
    {
      ArrayOn3dPoint tmp1 = new ArrayOn3dPoint();
      if (Module1.ON_HistoryRecord_GetPointValues(m_cptr, value_id, tmp1.m_ptr) == 0)
        return null;
      return tmp1;
    }

    public unsafe ArrayOn3dVector GetVectorValues(int value_id)
    {
      ArrayOn3dVector tmp1 = new ArrayOn3dVector();
      if (Module1.ON_HistoryRecord_GetVectorValues(m_cptr, value_id, tmp1.m_ptr) == 0)
        return null;
      return tmp1;
    }

    public unsafe ArrayOnXform GetXformValues(int value_id)
    {
      ArrayOnXform tmp1 = new ArrayOnXform();
      if (Module1.ON_HistoryRecord_GetXformValues(m_cptr, value_id,tmp1.m_ptr) == 0)
        return null;
      return tmp1;
    }

    public unsafe ArrayOnColor GetColorValues(int value_id)
    {
      ArrayOnColor tmp1 = new ArrayOnColor();
      if (Module1.ON_HistoryRecord_GetColorValues(m_cptr, value_id,tmp1.m_ptr) == 0)
        return null;
      return tmp1;
    }

    public unsafe ArrayOnObjRef GetObjRefValues(int value_id)
    {
      ArrayOnObjRef tmp1 = new ArrayOnObjRef();
      if (Module1.ON_HistoryRecord_GetObjRefValues(m_cptr, value_id,tmp1.m_ptr) == 0)
        return null;
      return tmp1;
    }

    /// <summary>
    /// A null text_log returns 0 without calling native code.
    /// </summary>
    public unsafe int ValueReport(OnTextLog text_log)
    {
      if (text_log != null) {
        ON_TextLog * tmp3 = text_log.m_ptr;
        return Module1.ON_HistoryRecord_ValueReport(m_cptr, tmp3);
      }
      return 0;
    }

    /// <summary>
    /// Read-only. It copies the GUID found at byte offset 12 of the native record into a new
    /// System.Guid. These fixed-offset reads bypass any native accessor, so they depend on the
    /// native record layout.
    /// </summary>
    public unsafe System.Guid m_command_id
    {
      get {
        return Module1.CopyFromON_UUID((_GUID *)((byte *)m_cptr + 12));
      }
    }

    /// <summary>
    /// Raw int read at byte offset 28 of the record. No setter exists.
    /// </summary>
    public unsafe int m_version
    {
      get {
        return *(int *)((byte *)m_cptr + 28);
      }
    }

    /// <summary>
    /// The int at offset 32 is cast straight to the enum. A value with no matching enum member
    /// still casts without error.
    /// </summary>
    public unsafe IOnHistoryRecord.RECORD_TYPE m_record_type
    {
      get {
        return (IOnHistoryRecord.RECORD_TYPE)(*(int *)((byte *)m_cptr + 32));
      }
    }

    /// <summary>
    /// GUID copied from byte offset 36 of the record.
    /// </summary>
    public unsafe System.Guid m_record_id
    {
      get {
        return Module1.CopyFromON_UUID((_GUID *)((byte *)m_cptr + 36));
      }
    }

    /// <summary>
    /// Null from native gives null. Otherwise the new native copy is wrapped with handleDelete true
    /// and no owner, so it has no link back to this wrapper.
    /// </summary>
    public unsafe OnHistoryRecord Duplicate()
    {
      ON_HistoryRecord * tmp = Module1.ON_HistoryRecord_Duplicate(m_cptr);
      if(tmp == null) return null;
      return new OnHistoryRecord(tmp, true, null);
    }

    /// <summary>
    /// Uses from.m_ptr, the writable pointer, so from must not be null. The result wraps the same
    /// native object with handleDelete false and from as owner.
    /// </summary>
    public static unsafe OnHistoryRecord Cast(OnObject from)
    {
      ON_HistoryRecord * tmp = Module1.ON_HistoryRecord_Cast(from.m_ptr);
      if(tmp == null) return null;
      return new OnHistoryRecord(tmp, false, from);
    }

    /// <summary>
    /// from must be an OnObject, or the cast throws InvalidCastException. The const pointer is
    /// cast, and the result is a const view with from as owner.
    /// </summary>
    public static unsafe IOnHistoryRecord ConstCast(IOnObject from)
    {
      ON_HistoryRecord * tmp = Module1.ON_HistoryRecord_ConstCast(((OnObject)from).m_cptr);
      if(tmp == null) return null;
      return new OnHistoryRecord(tmp, from);
    }

    /// <summary>
    /// Pointers are cleared before base.Dispose(true), and the finally makes the base dispose run
    /// even if clearing throws. The finalizer path leaves the fields alone and only calls
    /// base.Dispose(false).
    /// </summary>
    protected override void Dispose(bool disposing)
    {
      if(disposing) {
        try {
          this.ClearPointers();
        }finally {
          base.Dispose(true);
        }
      }else {
        base.Dispose(false);
      }
    }

    /// <summary>
    /// Native code writes the value into the ref argument; the bool, int, double and Guid getters
    /// below pass through the same way.
    /// </summary>
    public unsafe bool GetStringValue(int value_id, ref string str)
    {
      return Module1.ON_HistoryRecord_GetStringValue(m_cptr, value_id, ref str);
    }

    public unsafe bool GetBoolValue(int value_id, ref bool b)
    {
      return Module1.ON_HistoryRecord_GetBoolValue(m_cptr, value_id, ref b);
    }

    public unsafe bool GetIntValue(int value_id, ref int i)
    {
      return Module1.ON_HistoryRecord_GetIntValue(m_cptr, value_id, ref i);
    }

    public unsafe bool GetDoubleValue(int value_id, ref double number)
    {
      return Module1.ON_HistoryRecord_GetDoubleValue(m_cptr, value_id, ref number);
    }

    /// <summary>
    /// curve is set from the returned pointer alone, so it is null whenever the pointer is null,
    /// whatever rc says. A non-null pointer is wrapped with this record wrapper as owner. The
    /// surface, brep, mesh and geometry getters follow the same rule.
    /// </summary>
    public unsafe bool GetCurveValue(int value_id, out IOnCurve curve)
    {
      ON_Curve* p_curve;
      bool rc = Module1.ON_HistoryRecord_GetCurveValue(m_cptr, value_id, out p_curve);
      curve = p_curve == null ? null : new OnCurve(p_curve, this);
      return rc;
    }

    public unsafe bool GetSurfaceValue(int value_id, out IOnSurface surface)
    {
      ON_Surface* p_surface;
      bool rc = Module1.ON_HistoryRecord_GetSurfaceValue(m_cptr, value_id, out p_surface);
      surface = p_surface == null ? null : new OnSurface(p_surface, this);
      return rc;
    }

    public unsafe bool GetBrepValue(int value_id, out IOnBrep brep)
    {
      ON_Brep* p_brep;
      bool rc = Module1.ON_HistoryRecord_GetBrepValue(m_cptr, value_id, out p_brep);
      brep = p_brep == null ? null : new OnBrep(p_brep, this);
      return rc;
    }

    public unsafe bool GetMeshValue(int value_id, out IOnMesh mesh)
    {
      ON_Mesh* p_mesh;
      bool rc = Module1.ON_HistoryRecord_GetMeshValue(m_cptr, value_id, out p_mesh);
      mesh = p_mesh == null ? null : new OnMesh(p_mesh, this);
      return rc;
    }

    public unsafe bool GetGeometryValue(int value_id, out IOnGeometry geom)
    {
      ON_Geometry* p_geom;
      bool rc = Module1.ON_HistoryRecord_GetGeometryValue(m_cptr, value_id, out p_geom);
      geom = p_geom == null ? null : new OnGeometry(p_geom, this);
      return rc;
    }

    public unsafe bool GetUuidValue(int value_id, ref System.Guid uuid)
    {
      return Module1.ON_HistoryRecord_GetUuidValue(m_cptr, value_id, ref uuid);
    }

    /// <summary>
    /// Plain value arrays come straight from Module1 with no wrapping.
    /// </summary>
    public unsafe string[] GetStringValues(int value_id)
    {
      return Module1.ON_HistoryRecord_GetStringValues(m_cptr, value_id);
    }

    public unsafe bool[] GetBoolValues(int value_id)
    {
      return Module1.ON_HistoryRecord_GetBoolValues(m_cptr, value_id);
    }

    public unsafe int[] GetIntValues(int value_id)
    {
      return Module1.ON_HistoryRecord_GetIntValues(m_cptr, value_id);
    }

    /// <summary>
    /// A null native array gives null. Each null element stays null in the result, and each other
    /// element becomes an OnGeometry with this wrapper as owner.
    /// </summary>
    public unsafe IOnGeometry[] GetGeometryValues(int value_id)
    {
      ON_Geometry*[] a = Module1.ON_HistoryRecord_GetGeometryValues(m_cptr, value_id);
      if (a == null)
        return null;
      IOnGeometry[] rc = new IOnGeometry[a.Length];
      for (int i = 0; i < a.Length; i++)
        rc[i] = a[i] == null ? null : new OnGeometry(a[i], this);
      return rc;
    }

    public unsafe double[] GetDoubleValues(int value_id)
    {
      return Module1.ON_HistoryRecord_GetDoubleValues(m_cptr, value_id);
    }

    public unsafe System.Guid[] GetUuidValues(int value_id)
    {
      return Module1.ON_HistoryRecord_GetUuidValues(m_cptr, value_id);
    }

    public unsafe bool IsAntecedent(System.Guid object_uuid)
    {
      return Module1.ON_HistoryRecord_IsAntecedent(m_cptr, object_uuid);
    }
  }
}
