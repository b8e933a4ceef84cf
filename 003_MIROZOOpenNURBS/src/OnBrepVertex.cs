/*
 * Wraps a native brep vertex for managed code, exposing its index, edge-index array, tolerance and
 * point through raw offsets into the native struct and through NativeMethods calls. Each wrapper
 * holds two pointers: m_cptr for reads and m_ptr for writes. m_ptr is null on const wraps, and
 * every setter and mutating call then throws ConstException. Duplicate and op_Implicit create a
 * new native vertex and wrap it with handleDelete true and no owner. The other wrappers point at
 * an existing vertex and keep a source object as owner. Dispose clears both pointers before the
 * base dispose runs.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// <para>Represents a minimal topological element and a connection point for edges.</para>
  /// </summary>
  public partial class OnBrepVertex : OnPoint, IOnBrepVertex
  {
    /// <summary>
    /// Writable pointer; null when the wrapper is const.
    /// </summary>
    internal unsafe ON_BrepVertex* m_ptr;
    /// <summary>
    /// Read pointer, used by every getter and query.
    /// </summary>
    internal unsafe ON_BrepVertex* m_cptr;

    /// <summary>
    /// Const wrap: m_ptr stays null, so any write throws ConstException.
    /// </summary>
    internal unsafe OnBrepVertex(ON_BrepVertex* ptr, object owner) : base((ON_Point*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    /// <summary>
    /// Mutable wrap: both pointers hold the same address.
    /// </summary>
    internal unsafe OnBrepVertex(ON_BrepVertex* ptr, bool handleDelete, object owner) : base((ON_Point*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// Leaves both pointers null, which is the one state in which SetNativePointers will later fill
    /// them.
    /// </summary>
    protected unsafe OnBrepVertex(System.ValueType s) : base(s)
    {
      bool ok_init = false;
      try {
        unsafe {
          m_ptr = null;
          m_cptr = null;
          ok_init = true;
        }
      } finally {
        if (!ok_init) base.Dispose( true);
      }
    }

    /// <summary>
    /// Sets the vertex, point, geometry and object layers to the same address, so base members read
    /// and write the same native vertex as this class.
    /// </summary>
    internal unsafe void SetPointers(ON_BrepVertex* cptr, ON_BrepVertex* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
      base.PointConstPtr = (ON_Point*)cptr;
      base.m_ptr = (ON_Point*)ptr;
      ((OnGeometry)this).m_cptr = (ON_Geometry*)cptr;
      ((OnGeometry)this).m_ptr = (ON_Geometry*)ptr;
      ((OnObject)this).m_cptr = (ON_Object*)cptr;
      ((OnObject)this).m_ptr = (ON_Object*)ptr;
    }

    [return: MarshalAsAttribute(UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool bConstOnly)
    {
      unsafe
      {
        // Acts only when both pointers are still null and the handle is non-zero; otherwise it
        // returns false and changes nothing. With bConstOnly true, m_ptr stays null.
        if (m_cptr == null && m_ptr == null && ptr != System.IntPtr.Zero)
        {
          m_cptr = (ON_BrepVertex*)ptr.ToPointer();
          if (!bConstOnly) m_ptr = (ON_BrepVertex*)ptr.ToPointer();
          base.SetNativePointers(ptr, bConstOnly);
          return true;
        }
      }
      return false;
    }

    /// <summary>
    /// A zero handle gives null. A const wrap ignores doDelete but keeps owner alive, so the wrapper never
    /// deletes the native vertex.
    /// </summary>
    public static new unsafe OnBrepVertex WrapNativePointer(System.IntPtr ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool isConst, [MarshalAsAttribute(UnmanagedType.U1)] bool doDelete, object owner)
    {
      unsafe
      {
        if (ptr == System.IntPtr.Zero) return null;
        else if (isConst)
        {
          return new OnBrepVertex((ON_BrepVertex*)ptr.ToPointer(), owner);
        }
        else return new OnBrepVertex((ON_BrepVertex*)ptr.ToPointer(), doDelete, owner);
      }
    }

    /// <summary>
    /// Same choice as the overload above, with a null owner.
    /// </summary>
    public static new unsafe OnBrepVertex WrapNativePointer(System.IntPtr ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool isConst, [MarshalAsAttribute(UnmanagedType.U1)] bool doDelete)
    {
      unsafe
      {
        if (ptr == System.IntPtr.Zero) return null;
        else if (isConst)
        {
          return new OnBrepVertex((ON_BrepVertex*)ptr.ToPointer(), (object)null);
        }
        else return new OnBrepVertex((ON_BrepVertex*)ptr.ToPointer(), doDelete, (object)null);
      }
    }

    unsafe void ReleasePointers()
    {
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// <para>Index of the vertex in Brep.m_V[] array.</para>
    /// <para>If the vertex is part of a Brep, then m_vertex_index ==
    /// Brep.m_V.Find(this).</para>
    /// </summary>
    public unsafe int m_vertex_index
    {
      get
      {
        // Reads through m_cptr, so it also works on const wraps; the byte offsets 48, 52 and 72
        // must match the native vertex layout.
        return *(int*)((byte*)m_cptr + 48);
      }
      set
      {
        unsafe
        {
          if (m_ptr == null) throw new ConstException("OnBrepVertex", "property_m_vertex_index");
          *(int*)((byte*)m_ptr + 48) = value;
        }
      }
    }

    IArrayint IOnBrepVertex.EdgeIndices
    {
      get
      {
        unsafe {
          // Through the interface, the array is always built in the two-argument form from m_cptr,
          // even on a mutable wrap.
          return new Arrayint((IntArrayNative*)((byte*)m_cptr + 52), this);
        }
      }
    }

    /// <summary>
    /// <para>The vertex edges are the indices of the edges that begin or end at this vertex.</para>
    /// </summary>
    public unsafe Arrayint EdgeIndices
    {
      get
      {
        unsafe
        {
          // A const wrap gets the two-argument Arrayint; a mutable wrap passes false as an extra
          // argument. Both point at offset 52 of the same native vertex.
          ON_BrepVertex* p = (ON_BrepVertex*)m_ptr;
          if (p == null) return new Arrayint((IntArrayNative*)((byte*)m_cptr + 52), this);
          return new Arrayint((IntArrayNative*)((byte*)p + 52), false, this);
        }
      }
    }

    public unsafe double m_tolerance
    {
      get
      {
        return *(double*)((byte*)m_cptr + 72);
      }
      set
      {
        unsafe
        {
          // Writes go through m_ptr only, so a const wrap is rejected first.
          if (m_ptr == null) throw new ConstException("OnBrepVertex", "property_m_tolerance");
          *(double*)((byte*)m_ptr + 72) = value;
        }
      }
    }

    public static unsafe OnBrepVertex op_Implicit(IOnBrepVertex v)
    {
      unsafe
      {
        if (v != null)
        {
          ON_BrepVertex* ret;
          // A v that is not an OnBrepVertex makes this cast throw InvalidCastException; a null v
          // returns null below.
          ON_BrepVertex* tempM_cptr0 = ((OnBrepVertex)v).m_cptr;
          // Allocates a raw 80-byte block, constructs a vertex in it, then assigns the source
          // vertex into it.
          ON_BrepVertex* native0 = (ON_BrepVertex*)NativeMethods.@new(80u);
          try
          {
            if (native0 != null)
            {
              ret = NativeMethods.BrepVertexConstruct(native0);
            }
            else ret = null;
          }
          catch
          {
            // If construction throws, the raw block is freed before the exception is rethrown.
            NativeMethods.delete((void*)native0);
            throw;
          }
          NativeMethods.BrepVertexAssign(ret, tempM_cptr0);
          return new OnBrepVertex(ret, true, (object)null);
        }
        return null;
      }
    }

    [return: MarshalAsAttribute(UnmanagedType.U1)]
    public unsafe bool SetPoint(IOn3dPoint point)
    {
      unsafe
      {
        ON_BrepVertex* tempM_ptr0 = m_ptr;
        if (tempM_ptr0 == null) throw new ConstException("OnBrepVertex", "SetPoint");
        // point must be an On3dPoint; only its const pointer is passed.
        ON_3dPoint* tempM_cptr0 = ((On3dPoint)point).constPointer;
        bool ret = NativeMethods.BrepVertexSetPoint(tempM_ptr0, tempM_cptr0);
        return ret;
      }
    }

    /// <summary>
    /// <para>Returns the tolerance of this vertex.</para>
    /// </summary>
    public unsafe double Tolerance()
    {
      // Asks native code for the tolerance, unlike m_tolerance, which reads the field at offset 72
      // directly.
      double ret = NativeMethods.BrepVertexTolerance(m_cptr);
      return ret;
    }

    /// <summary>
    /// <para>Number of edges associated with this vertex.</para>
    /// </summary>
    public unsafe int EdgeCount()
    {
      int ret = NativeMethods.BrepVertexEdgeCount(m_cptr);
      return ret;
    }

    public unsafe OnBrepVertex Duplicate()
    {
      // The returned wrapper takes handleDelete true and has no owner.
      ON_BrepVertex* ptr = NativeMethods.BrepVertexDuplicate(m_cptr);
      if (ptr != null)
      {
        return new OnBrepVertex(ptr, true, (object)null);
      }
      return null;
    }

    public static new unsafe OnBrepVertex Cast(OnObject from)
    {
      // Uses from.m_ptr and returns a mutable wrapper with handleDelete false that keeps from as
      // owner.
      ON_BrepVertex* ptr = NativeMethods.BrepVertexCast(from.m_ptr);
      if (ptr != null)
      {
        return new OnBrepVertex(ptr, false, (object)from);
      }
      return null;
    }

    public static unsafe IOnBrepVertex ConstCast(IOnObject from)
    {
      // Uses m_cptr and returns a const wrapper owned by from.
      ON_BrepVertex* ptr = NativeMethods.BrepVertexConstCast(((OnObject)from).m_cptr);
      if (ptr != null)
      {
        return new OnBrepVertex(ptr, (object)from);
      }
      return null;
    }
    protected override void Dispose([MarshalAsAttribute(UnmanagedType.U1)] bool disposing)
    {
      if (disposing)
      {
        try
        {
          // Runs only when disposing; the finally makes sure base.Dispose(true) runs after the
          // pointers are cleared.
          ReleasePointers();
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

    public unsafe OnCOMPONENT_INDEX ComponentIndex()
    {
      // Native code writes the result into the fresh managed object's own pointer.
      OnCOMPONENT_INDEX rc = new OnCOMPONENT_INDEX();
      NativeMethods.ON_BrepVertex_ComponentIndex(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe On3dPoint Point()
    {
      On3dPoint rc = new On3dPoint();
      NativeMethods.ON_BrepVertex_Point(m_cptr, rc.m_ptr);
      return rc;
    }
  }
}
