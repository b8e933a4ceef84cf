using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// <para>An edge of a Brep; it lies on a 3d curve and is referred to by the trims that use it.</para>
  /// </summary>
  public class OnBrepEdge : OnCurveProxy, IOnBrepEdge
  {
    internal unsafe ON_BrepEdge* m_ptr;
    internal unsafe ON_BrepEdge* m_cptr;

    /// <summary>
    /// Read-only wrapper: only the const pointer is set, so every setter and mutating call throws
    /// ConstException.
    /// </summary>
    internal unsafe OnBrepEdge(ON_BrepEdge* ptr, object owner) : base((ON_CurveProxy*)ptr, owner)
    {
      bool ok_init = false;
      try {
        unsafe {
          m_cptr = ptr;
          m_ptr = null;
          ok_init = true;
        }
      } finally {
        // If construction does not finish, the base part is disposed so nothing stays half-built.
        if (!ok_init) base.Dispose( true);
      }
    }
    /// <summary>
    /// Writable wrapper: both pointers refer to the same edge. handleDelete decides whether the
    /// base deletes it on dispose.
    /// </summary>
    internal unsafe OnBrepEdge(ON_BrepEdge* ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool handleDelete, object owner) : base((ON_CurveProxy*)ptr, handleDelete, owner)
    {
      bool ok_init = false;
      try {
        unsafe {
          m_ptr = ptr;
          m_cptr = ptr;
          ok_init = true;
        }
      } finally {
        if (!ok_init) base.Dispose( true);
      }
    }

    /// <summary>
    /// Keeps the curve-proxy base pointers in step with this level's pointers.
    /// </summary>
    internal unsafe void SetPointers(ON_BrepEdge* cptr, ON_BrepEdge* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
      base.SetPointers((ON_CurveProxy*)cptr, (ON_CurveProxy*)ptr);
    }

    [return: MarshalAsAttribute(UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool bConstOnly)
    {
      unsafe
      {
        // Binding happens only once: a wrapper that already holds a pointer, or a zero handle,
        // returns false and nothing changes.
        if (m_cptr == null && m_ptr == null && ptr != System.IntPtr.Zero)
        {
          m_cptr = (ON_BrepEdge*)ptr.ToPointer();
          if (!bConstOnly) m_ptr = (ON_BrepEdge*)ptr.ToPointer();
          base.SetNativePointers(ptr, bConstOnly);
          return true;
        }
      }
      return false;
    }

    public static new unsafe OnBrepEdge WrapNativePointer(System.IntPtr ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool isConst, [MarshalAsAttribute(UnmanagedType.U1)] bool doDelete, object owner)
    {
      unsafe
      {
        // A zero handle gives null. A const wrap ignores doDelete, so it never deletes
        // the edge.
        if (ptr == System.IntPtr.Zero) return null;
        else if (isConst)
        {
          return new OnBrepEdge((ON_BrepEdge*)ptr.ToPointer(), owner);
        }
        else return new OnBrepEdge((ON_BrepEdge*)ptr.ToPointer(), doDelete, owner);
      }
    }

    public static new unsafe OnBrepEdge WrapNativePointer(System.IntPtr ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool isConst, [MarshalAsAttribute(UnmanagedType.U1)] bool doDelete)
    {
      unsafe
      {
        if (ptr == System.IntPtr.Zero) return null;
        else if (isConst)
        {
          return new OnBrepEdge((ON_BrepEdge*)ptr.ToPointer(), (object)null);
        }
        else return new OnBrepEdge((ON_BrepEdge*)ptr.ToPointer(), doDelete, (object)null);
      }
    }

    /// <summary>
    /// Clears this level's pointers only; any native deletion happens in the base Dispose.
    /// </summary>
    unsafe void ReleasePointers()
    {
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// <para>Edge index in Brep.m_E[] array.</para>
    /// <para>If the edge is part of a Brep, then m_edge_index == Brep.m_E.Find(this).</para>
    /// </summary>
    public unsafe int m_edge_index
    {
      get
      {
        // m_edge_index is the int at byte offset 64.
        return *(int*)((byte*)m_cptr + 64);
      }
      set
      {
        unsafe
        {
          if (m_ptr == null) throw new ConstException("OnBrepEdge", "property_m_edge_index");
          *(int*)((byte*)m_ptr + 64) = value;
        }
      }
    }

    /// <summary>
    /// <para>Index of the 3d curve used for this edge in Brep.m_C3[] array.</para>
    /// <para>Brep.m_C3[c3i] = this->EdgeCurveOf() if and only if 0 &lt;= c3i &lt; Brep.m_C3.Count.</para>
    /// </summary>
    public unsafe int Curve3dIndex
    {
      get
      {
        // Curve3dIndex is the int at offset 68. Writing it changes only the index and does not
        // rebind the curve; ChangeEdgeCurve is the method that changes the curve.
        return *(int*)((byte*)m_cptr + 68);
      }
      set
      {
        unsafe
        {
          if (m_ptr == null) throw new ConstException("OnBrepEdge", "property_m_c3i");
          *(int*)((byte*)m_ptr + 68) = value;
        }
      }
    }

    /// <summary>
    /// <para>Indices of edge's vertices in Brep.m_V[] array</para>
    /// <para>Brep.m_V[m_vi[0]] and Brep.m_V[m_vi[1]] are the vertices of the edge</para>
    /// </summary>
    [System.Runtime.CompilerServices.IndexerNameAttribute("m_vi")]
    public unsafe int this[int index1]
    {
      get
      {
        // Only 0 and 1 are valid. Any other index throws before memory is read, so reads never go
        // past the two-int array.
        if (index1 < 0) throw new System.IndexOutOfRangeException();
        switch(index1)
        {
          case 0:
            // m_vi[0] is at offset 72 and m_vi[1] at 72 + 1*4 = 76.
            return *(int*)(0 * 4 + (byte*)m_cptr + 72);
          case 1:
            return *(int*)(1 * 4 + (byte*)m_cptr + 72);
          default: throw new System.IndexOutOfRangeException();
        }
      }
      set
      {
        unsafe
        {
          // The const check comes before the index check, so a read-only wrapper throws
          // ConstException even for a bad index.
          if (m_ptr == null) throw new ConstException("OnBrepEdge", "property_m_vi");
          if (index1 < 0) throw new System.IndexOutOfRangeException();
          switch(index1)
          {
            case 0:
              *(int*)(0 * 4 + (byte*)m_ptr + 72) = value;
              return;
            case 1:
              *(int*)(1 * 4 + (byte*)m_ptr + 72) = value;
              return;
            default: throw new System.IndexOutOfRangeException();
          }
        }
      }
    }

    IArrayint IOnBrepEdge.TrimIndices
    {
      get
      {
        unsafe {
          // The interface view always goes through the const pointer.
          return new Arrayint((IntArrayNative*)((byte*)m_cptr + 80), this);
        }
      }
    }

    /// <summary>
    /// <para>Brep.m_T[TrimIndices[]] are the trims that refer to this edge</para>
    /// </summary>
    public unsafe Arrayint TrimIndices
    {
      get
      {
        unsafe
        {
          ON_BrepEdge* p = (ON_BrepEdge*)m_ptr;
          // The trim index array starts at offset 80. Read-only wrappers get the const view;
          // writable ones get the view built with the false flag.
          if (p == null) return new Arrayint((IntArrayNative*)((byte*)m_cptr + 80), this);
          return new Arrayint((IntArrayNative*)((byte*)p + 80), false, this);
        }
      }
    }

    /// <summary>
    /// <para>contains 3d tolerances for this edge</para>
    /// </summary>
    public unsafe double m_tolerance
    {
      get
      {
        // m_tolerance is the double at offset 96.
        return *(double*)((byte*)m_cptr + 96);
      }
      set
      {
        unsafe
        {
          if (m_ptr == null) throw new ConstException("OnBrepEdge", "property_m_tolerance");
          *(double*)((byte*)m_ptr + 96) = value;
        }
      }
    }

    /// <summary>
    /// Deep copy: it allocates 112 bytes for a new native edge, copy-assigns the source into it,
    /// and returns a wrapper that owns and deletes it.
    /// </summary>
    public static unsafe OnBrepEdge op_Implicit(IOnBrepEdge e)
    {
      unsafe
      {
        if (e != null)
        {
          ON_BrepEdge* ret;
          ON_BrepEdge* tempM_cptr0 = ((OnBrepEdge)e).m_cptr;
          ON_BrepEdge* native0 = (ON_BrepEdge*)NativeMethods.@new(112u);
          try
          {
            if (native0 != null)
            {
              ret = NativeMethods.BrepEdgeConstruct(native0);
            }
            else ret = null;
          }
          catch
          {
            // Frees the raw allocation if the native constructor throws.
            NativeMethods.delete((void*)native0);
            throw;
          }
          NativeMethods.BrepEdgeAssign(ret, tempM_cptr0);
          return new OnBrepEdge(ret, true, (object)null);
        }
        return null;
      }
    }

    /// <summary>
    /// <para>pointer to the Brep containing this edge</para>
    /// </summary>
    public unsafe OnBrep Brep()
    {
      ON_Brep* ptr = NativeMethods.BrepEdgeBrep(m_cptr);
      if (ptr != null)
      {
        // The returned brep is not deleted by its wrapper and keeps this edge as owner.
        return new OnBrep(ptr, false, (object)this);
      }
      return null;
    }

    /// <summary>
    /// <para>Returns the trim referred to by TrimIndices[eti], or null.</para>
    /// <param name="eti">eti is the index into the TrimIndices array.</param>
    /// </summary>
    public unsafe OnBrepTrim Trim(int eti)
    {
      ON_BrepTrim* ptr = NativeMethods.BrepEdgeTrim(m_cptr, eti);
      if (ptr != null)
      {
        // A null native result, for example from an index the kernel rejects, becomes a null
        // return.
        return new OnBrepTrim(ptr, false, (object)this);
      }
      return null;
    }

    /// <summary>
    /// <para>Returns number of trims using this edge.</para>
    /// <para>Usually, TrimCount() is equal to this->TrimIndices.Count, but if the
    /// edge has not yet been added to a brep, the value returned
    /// can be different.</para>
    /// </summary>
    public unsafe int TrimCount()
    {
      int ret = NativeMethods.BrepEdgeTrimCount(m_cptr);
      return ret;
    }

    /// <summary>
    /// <para>Returns the vertex of the edge with the given index, or null.</para>
    /// <param name="evi">evi The index of the vertex on the edge.</param>
    /// </summary>
    public unsafe OnBrepVertex Vertex(int evi)
    {
      ON_BrepVertex* ptr = NativeMethods.BrepEdgeVertex(m_cptr, evi);
      if (ptr != null)
      {
        return new OnBrepVertex(ptr, false, (object)this);
      }
      return null;
    }

    [return: MarshalAsAttribute(UnmanagedType.U1)]
    public unsafe bool IsSmoothManifoldEdge()
    {
      unsafe
      {
        // The default angle tolerance is one degree in radians (pi/180 ≈ 0.01745).
        bool ret = NativeMethods.BrepEdgeIsSmoothManifoldEdge(m_cptr, OnUtil.On_DEFAULT_ANGLE_TOLERANCE);
        return ret;
      }
    }

    [return: MarshalAsAttribute(UnmanagedType.U1)]
    public unsafe bool IsSmoothManifoldEdge(double angle_tolerance)
    {
      unsafe
      {
        bool ret = NativeMethods.BrepEdgeIsSmoothManifoldEdge(m_cptr, angle_tolerance);
        return ret;
      }
    }

    public unsafe int EdgeCurveIndexOf()
    {
      int ret = NativeMethods.BrepEdgeEdgeCurveIndexOf(m_cptr);
      return ret;
    }

    public unsafe IOnCurve EdgeCurveOf()
    {
      ON_Curve* ptr = NativeMethods.BrepEdgeEdgeCurveOf(m_cptr);
      if (ptr != null)
      {
        // The curve is returned read-only and keeps this edge alive as its owner.
        return new OnCurve(ptr, (object)this);
      }
      return null;
    }

    /// <summary>
    /// <para>Lowest level function to change a brep's 3d curve.</para>
    /// <param name="c3i">c3i Brep.m_C3[] array index for the new 3d curve</param>
    /// </summary>
    [return: MarshalAsAttribute(UnmanagedType.U1)]
    public unsafe bool ChangeEdgeCurve(int c3i)
    {
      unsafe
      {
        ON_BrepEdge* tempM_ptr0 = m_ptr;
        // Changing the curve needs a writable edge.
        if (tempM_ptr0 == null) throw new ConstException("OnBrepEdge", "ChangeEdgeCurve");
        bool ret = NativeMethods.BrepEdgeChangeEdgeCurve(tempM_ptr0, c3i);
        return ret;
      }
    }

    public unsafe OnBrepEdge Duplicate()
    {
      ON_BrepEdge* ptr = NativeMethods.BrepEdgeDuplicate(m_cptr);
      if (ptr != null)
      {
        // The copy is owned by the new wrapper and has no owner object.
        return new OnBrepEdge(ptr, true, (object)null);
      }
      return null;
    }

    public static new unsafe OnBrepEdge Cast(OnObject from)
    {
      // Cast needs the mutable pointer of the source and keeps the source as owner of the borrowed
      // memory.
      ON_BrepEdge* ptr = NativeMethods.BrepEdgeCast(from.m_ptr);
      if (ptr != null)
      {
        return new OnBrepEdge(ptr, false, (object)from);
      }
      return null;
    }

    public static new unsafe IOnBrepEdge ConstCast(IOnObject from)
    {
      // Works from the const pointer and returns a read-only wrapper.
      ON_BrepEdge* ptr = NativeMethods.BrepEdgeConstCast(((OnObject)from).m_cptr);
      if (ptr != null)
      {
        return new OnBrepEdge(ptr, (object)from);
      }
      return null;
    }
    /// <summary>
    /// The pointers are cleared first, and the finally block still runs the base dispose.
    /// Finalization only forwards to the base.
    /// </summary>
    protected override void Dispose([MarshalAsAttribute(UnmanagedType.U1)] bool disposing)
    {
      if (disposing)
      {
        try
        {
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
      OnCOMPONENT_INDEX rc = new OnCOMPONENT_INDEX();
      NativeMethods.ON_BrepEdge_ComponentIndex(m_cptr, rc.m_ptr);
      return rc;
    }
  }
}
