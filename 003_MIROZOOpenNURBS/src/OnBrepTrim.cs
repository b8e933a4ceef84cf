using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// <para>ON_BrepTrim curves typically lie on an ON_Surface.</para>
  /// </summary>
  public class OnBrepTrim : OnCurveProxy, IOnBrepTrim
  {
    internal unsafe ON_BrepTrim* m_ptr;
    internal unsafe ON_BrepTrim* m_cptr;

    /// <summary>
    /// Read-only trim wrapper: only the const pointer is set, so setters throw.
    /// </summary>
    internal unsafe OnBrepTrim(ON_BrepTrim* ptr, object owner) : base((ON_CurveProxy*)ptr, owner)
    {
      bool ok_init = false;
      try {
        unsafe {
          m_cptr = ptr;
          m_ptr = null;
          ok_init = true;
        }
      } finally {
        // A failed initialization disposes the base part.
        if (!ok_init) base.Dispose( true);
      }
    }
    /// <summary>
    /// Writable wrapper: both pointers refer to the same trim. handleDelete controls deletion by
    /// the base.
    /// </summary>
    internal unsafe OnBrepTrim(ON_BrepTrim* ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool handleDelete, object owner) : base((ON_CurveProxy*)ptr, handleDelete, owner)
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
    internal unsafe void SetPointers(ON_BrepTrim* cptr, ON_BrepTrim* ptr)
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
        // Binding happens only once. Already-bound wrappers and zero handles return false.
        if (m_cptr == null && m_ptr == null && ptr != System.IntPtr.Zero)
        {
          m_cptr = (ON_BrepTrim*)ptr.ToPointer();
          if (!bConstOnly) m_ptr = (ON_BrepTrim*)ptr.ToPointer();
          base.SetNativePointers(ptr, bConstOnly);
          return true;
        }
      }
      return false;
    }

    public static new unsafe OnBrepTrim WrapNativePointer(System.IntPtr ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool isConst, [MarshalAsAttribute(UnmanagedType.U1)] bool doDelete, object owner)
    {
      unsafe
      {
        // A zero handle gives null. A const wrap never deletes.
        if (ptr == System.IntPtr.Zero) return null;
        else if (isConst)
        {
          return new OnBrepTrim((ON_BrepTrim*)ptr.ToPointer(), owner);
        }
        else return new OnBrepTrim((ON_BrepTrim*)ptr.ToPointer(), doDelete, owner);
      }
    }

    public static new unsafe OnBrepTrim WrapNativePointer(System.IntPtr ptr, [MarshalAsAttribute(UnmanagedType.U1)] bool isConst, [MarshalAsAttribute(UnmanagedType.U1)] bool doDelete)
    {
      unsafe
      {
        if (ptr == System.IntPtr.Zero) return null;
        else if (isConst)
        {
          return new OnBrepTrim((ON_BrepTrim*)ptr.ToPointer(), (object)null);
        }
        else return new OnBrepTrim((ON_BrepTrim*)ptr.ToPointer(), doDelete, (object)null);
      }
    }

    /// <summary>
    /// Clears pointers only; it frees nothing itself.
    /// </summary>
    unsafe void ReleasePointers()
    {
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// <para>The trim index is the index of this trim in the Brep.m_T[] array.</para>
    /// <para>If the trim is part of a Brep, then m_trim_index == Brep.m_T.Find(this).</para>
    /// </summary>
    public unsafe int m_trim_index
    {
      get
      {
        // The layout starts with the trim index at offset 64, then c2i at 68, the edge index at 72
        // and m_vi at 76 and 80.
        return *(int*)((byte*)m_cptr + 64);
      }
      set
      {
        unsafe
        {
          if (m_ptr == null) throw new ConstException("OnBrepTrim", "property_m_trim_index");
          *(int*)((byte*)m_ptr + 64) = value;
        }
      }
    }

    /// <summary>
    /// <para>Index of the 2d trim curve in the parameter space of the surface in the Brep.m_C2[] array.</para>
    /// </summary>
    public unsafe int Curve2dIndex
    {
      get
      {
        return *(int*)((byte*)m_cptr + 68);
      }
      set
      {
        unsafe
        {
          if (m_ptr == null) throw new ConstException("OnBrepTrim", "property_m_c2i");
          *(int*)((byte*)m_ptr + 68) = value;
        }
      }
    }

    /// <summary>
    /// <para>Index into Brep.m_E[].</para>
    /// </summary>
    public unsafe int EdgeIndex
    {
      get
      {
        // Setting EdgeIndex changes only this field. AttachToEdge and RemoveFromEdge are the
        // methods that update the edge side too.
        return *(int*)((byte*)m_cptr + 72);
      }
      set
      {
        unsafe
        {
          if (m_ptr == null) throw new ConstException("OnBrepTrim", "property_m_ei");
          *(int*)((byte*)m_ptr + 72) = value;
        }
      }
    }

    /// <summary>
    /// <para>Indices of vertices in Brep.m_V[].</para>
    /// <para>Brep.m_V[m_vi[0]] and Brep.m_V[m_vi[1]] are the vertices of the trim.</para>
    /// </summary>
    [System.Runtime.CompilerServices.SpecialName]
    public unsafe int get_m_vi(int index1)
    {
      // get_m_vi and set_m_vi act as an indexed property. Only 0 and 1 are valid, at offsets 76
      // and 76 + 4 = 80.
      if (index1 < 0) throw new System.IndexOutOfRangeException();
      switch(index1)
      {
        case 0:
          return *(int*)(0 * 4 + (byte*)m_cptr + 76);
        case 1:
          return *(int*)(1 * 4 + (byte*)m_cptr + 76);
        default: throw new System.IndexOutOfRangeException();
      }
    }

    [System.Runtime.CompilerServices.SpecialName]
    public unsafe void set_m_vi(int index1, int arg)
    {
      unsafe
      {
        // The const check runs before the index check.
        if (m_ptr == null) throw new ConstException("OnBrepTrim", "property_m_vi");
        if (index1 < 0) throw new System.IndexOutOfRangeException();
        switch(index1)
        {
          case 0:
            *(int*)(0 * 4 + (byte*)m_ptr + 76) = arg;
            return;
          case 1:
            *(int*)(1 * 4 + (byte*)m_ptr + 76) = arg;
            return;
          default: throw new System.IndexOutOfRangeException();
        }
      }
    }

    /// <summary>
    /// <para>True when the 2d curve and 3d edge curve have opposite directions</para>
    /// </summary>
    public unsafe bool Reversed3d
    {
      [return: MarshalAsAttribute(UnmanagedType.U1)]
      get
      {
        unsafe
        {
          // The flag is a single byte at offset 84, and any nonzero byte reads as true.
          return *(byte*)((byte*)m_cptr + 84) != 0;
        }
      }
      [param: MarshalAsAttribute(UnmanagedType.U1)]
      set
      {
        unsafe
        {
          // The bool is stored as one byte at offset 84, matching the getter.
          if (m_ptr == null) throw new ConstException("OnBrepTrim", "property_m_bRev3d");
          *(bool*)((byte*)m_ptr + 84) = value;
        }
      }
    }

    /// <summary>
    /// <para>Trim type categorizes how the trim is related to the surface boundary.</para>
    /// </summary>
    public unsafe IOnBrepTrim.TYPE m_type
    {
      get
      {
        unsafe
        {
          // The trim type is held as a 4-byte int at offset 88. Values are cast without any range
          // check.
          return (IOnBrepTrim.TYPE)(*(int*)((byte*)m_cptr + 88));
        }
      }
      set
      {
        unsafe
        {
          if (m_ptr == null) throw new ConstException("OnBrepTrim", "property_m_type");
          *(int*)((byte*)m_ptr + 88) = (int)value;
        }
      }
    }

    public unsafe IOnSurface.ISO Isoparametric
    {
      get
      {
        unsafe
        {
          // The iso value is an int at offset 92, also cast without a check.
          return (IOnSurface.ISO)(*(int*)((byte*)m_cptr + 92));
        }
      }
      set
      {
        unsafe
        {
          if (m_ptr == null) throw new ConstException("OnBrepTrim", "property_m_iso");
          *(int*)((byte*)m_ptr + 92) = (int)value;
        }
      }
    }

    public unsafe int LoopIndex
    {
      get
      {
        // The loop index is the int at offset 96.
        return *(int*)((byte*)m_cptr + 96);
      }
      set
      {
        unsafe
        {
          if (m_ptr == null) throw new ConstException("OnBrepTrim", "property_m_li");
          *(int*)((byte*)m_ptr + 96) = value;
        }
      }
    }

    /// <summary>
    /// <para>Defines tolerances in both 3d and 2d space.</para>
    /// </summary>
    [System.Runtime.CompilerServices.IndexerNameAttribute("m_tolerance")]
    public unsafe double this[int index1]
    {
      get
      {
        // Only 0 and 1 are valid. The two doubles are at 104 and 104 + 8 = 112.
        if (index1 < 0) throw new System.IndexOutOfRangeException();
        switch(index1)
        {
          case 0:
            return *(double*)(0 * 8 + (byte*)m_cptr + 104);
          case 1:
            return *(double*)(1 * 8 + (byte*)m_cptr + 104);
          default: throw new System.IndexOutOfRangeException();
        }
      }
      set
      {
        unsafe
        {
          // A read-only wrapper throws before the index is examined.
          if (m_ptr == null) throw new ConstException("OnBrepTrim", "property_m_tolerance");
          if (index1 < 0) throw new System.IndexOutOfRangeException();
          switch(index1)
          {
            case 0:
              *(double*)(0 * 8 + (byte*)m_ptr + 104) = value;
              return;
            case 1:
              *(double*)(1 * 8 + (byte*)m_ptr + 104) = value;
              return;
            default: throw new System.IndexOutOfRangeException();
          }
        }
      }
    }

    IArrayOnBrepTrimPoint IOnBrepTrim.m_pline
    {
      get
      {
        unsafe {
          // The interface view always wraps the polyline array at offset 120 through the const
          // pointer.
          return new ArrayOnBrepTrimPoint((NativeTrimPointArray*)((byte*)m_cptr + 120), this);
        }
      }
    }

    /// <summary>
    /// <para>segmented trim polyline in the parameter space of the surface.</para>
    /// </summary>
    public unsafe ArrayOnBrepTrimPoint m_pline
    {
      get
      {
        unsafe
        {
          ON_BrepTrim* p = (ON_BrepTrim*)m_ptr;
          // Read-only wrappers get the const view; writable ones get the view with the false flag
          // over the same memory.
          if (p == null) return new ArrayOnBrepTrimPoint((NativeTrimPointArray*)((byte*)m_cptr + 120), this);
          return new ArrayOnBrepTrimPoint((NativeTrimPointArray*)((byte*)p + 120), false, this);
        }
      }
    }

    IOnBoundingBox IOnBrepTrim.m_pbox
    {
      get
      {
        unsafe {
          return new OnBoundingBox((ON_BoundingBox*)((byte*)m_cptr + 136), this);
        }
      }
    }

    /// <summary>
    /// <para>bounding box of trim's surface parameter space polyline.</para>
    /// <para>m_pbox is a bounding box for m_pline.</para>
    /// </summary>
    public unsafe OnBoundingBox m_pbox
    {
      get
      {
        unsafe
        {
          ON_BrepTrim* p = (ON_BrepTrim*)m_ptr;
          // The box is at offset 136 and is wrapped in place, not copied. Writes through a
          // writable view change the trim.
          if (p == null) return new OnBoundingBox((ON_BoundingBox*)((byte*)m_cptr + 136), this);
          return new OnBoundingBox((ON_BoundingBox*)((byte*)p + 136), false, this);
        }
      }
    }

    /// <summary>
    /// Deep copy: it allocates 208 bytes for a new native trim, copy-assigns the source into it,
    /// and returns an owning wrapper.
    /// </summary>
    public static unsafe OnBrepTrim op_Implicit(IOnBrepTrim t)
    {
      unsafe
      {
        if (t != null)
        {
          ON_BrepTrim* ret;
          ON_BrepTrim* tempM_cptr0 = ((OnBrepTrim)t).m_cptr;
          ON_BrepTrim* native0 = (ON_BrepTrim*)NativeMethods.@new(208u);
          try
          {
            if (native0 != null)
            {
              ret = NativeMethods.BrepTrimConstruct(native0);
            }
            else ret = null;
          }
          catch
          {
            // Frees the raw allocation if the native constructor throws.
            NativeMethods.delete((void*)native0);
            throw;
          }
          NativeMethods.BrepTrimAssign(ret, tempM_cptr0);
          return new OnBrepTrim(ret, true, (object)null);
        }
        return null;
      }
    }

    public unsafe OnBrep Brep()
    {
      ON_Brep* ptr = NativeMethods.BrepTrimBrep(m_cptr);
      if (ptr != null)
      {
        // Navigation results borrow native memory. They are not deleted by their wrappers and keep
        // this trim as owner.
        return new OnBrep(ptr, false, (object)this);
      }
      return null;
    }

    public unsafe OnBrepLoop Loop()
    {
      ON_BrepLoop* ptr = NativeMethods.BrepTrimLoop(m_cptr);
      if (ptr != null)
      {
        return new OnBrepLoop(ptr, false, (object)this);
      }
      return null;
    }

    public unsafe OnBrepFace Face()
    {
      ON_BrepFace* ptr = NativeMethods.BrepTrimFace(m_cptr);
      if (ptr != null)
      {
        return new OnBrepFace(ptr, false, (object)this);
      }
      return null;
    }

    public unsafe OnBrepEdge Edge()
    {
      ON_BrepEdge* ptr = NativeMethods.BrepTrimEdge(m_cptr);
      if (ptr != null)
      {
        return new OnBrepEdge(ptr, false, (object)this);
      }
      return null;
    }

    /// <summary>
    /// <para>Returns pointer to specified vertex.</para>
    /// </summary>
    public unsafe OnBrepVertex Vertex(int tvi)
    {
      // tvi selects the start or end vertex. A null native result becomes a null return.
      ON_BrepVertex* ptr = NativeMethods.BrepTrimVertex(m_cptr, tvi);
      if (ptr != null)
      {
        return new OnBrepVertex(ptr, false, (object)this);
      }
      return null;
    }

    /// <summary>
    /// <para>Changes the 2d curve used to define the trim.</para>
    /// <param name="c2i">c2i index of a 2d curve in Brep.m_C2[] array</param>
    /// </summary>
    [return: MarshalAsAttribute(UnmanagedType.U1)]
    public unsafe bool ChangeTrimCurve(int c2i)
    {
      unsafe
      {
        ON_BrepTrim* tempM_ptr0 = m_ptr;
        // Changing the curve, detaching and attaching all need a writable trim.
        if (tempM_ptr0 == null) throw new ConstException("OnBrepTrim", "ChangeTrimCurve");
        bool ret = NativeMethods.BrepTrimChangeTrimCurve(tempM_ptr0, c2i);
        return ret;
      }
    }

    /// <summary>
    /// <para>Removes this trim from its edge.</para>
    /// <param name="bRemoveFromStartVertex">true to remove pointer from the start vertex if it has the edge</param>
    /// <param name="bRemoveFromEndVertex">true to remove pointer from the end vertex if it has the edge</param>
    /// </summary>
    [return: MarshalAsAttribute(UnmanagedType.U1)]
    public unsafe bool RemoveFromEdge([MarshalAsAttribute(UnmanagedType.U1)] bool bRemoveFromStartVertex, [MarshalAsAttribute(UnmanagedType.U1)] bool bRemoveFromEndVertex)
    {
      unsafe
      {
        ON_BrepTrim* tempM_ptr0 = m_ptr;
        if (tempM_ptr0 == null) throw new ConstException("OnBrepTrim", "RemoveFromEdge");
        // The two flags control whether the start and end vertices also drop this edge.
        bool ret = NativeMethods.BrepTrimRemoveFromEdge(tempM_ptr0, bRemoveFromStartVertex, bRemoveFromEndVertex);
        return ret;
      }
    }

    [return: MarshalAsAttribute(UnmanagedType.U1)]
    public unsafe bool AttachToEdge(int edge_index, [MarshalAsAttribute(UnmanagedType.U1)] bool bRev3d)
    {
      unsafe
      {
        ON_BrepTrim* tempM_ptr0 = m_ptr;
        if (tempM_ptr0 == null) throw new ConstException("OnBrepTrim", "AttachToEdge");
        // bRev3d gives the direction of the trim relative to the edge, the same relation that
        // Reversed3d stores.
        bool ret = NativeMethods.BrepTrimAttachToEdge(tempM_ptr0, edge_index, bRev3d);
        return ret;
      }
    }

    /// <summary>
    /// <para>Pointer to the 2d curve of this trim.</para>
    /// </summary>
    public unsafe IOnCurve TrimCurveOf()
    {
      ON_Curve* ptr = NativeMethods.BrepTrimTrimCurveOf(m_cptr);
      if (ptr != null)
      {
        // The curve wrappers are read-only and keep this trim alive as their owner.
        return new OnCurve(ptr, (object)this);
      }
      return null;
    }

    /// <summary>
    /// <para>Returns a pointer to the 3d edge curve.</para>
    /// </summary>
    public unsafe IOnCurve EdgeCurveOf()
    {
      ON_Curve* ptr = NativeMethods.BrepTrimEdgeCurveOf(m_cptr);
      if (ptr != null)
      {
        return new OnCurve(ptr, (object)this);
      }
      return null;
    }

    /// <summary>
    /// <para>Pointer to the ON_Surface over which the Brep trims lie.</para>
    /// </summary>
    public unsafe IOnSurface SurfaceOf()
    {
      ON_Surface* ptr = NativeMethods.BrepTrimSurfaceOf(m_cptr);
      if (ptr != null)
      {
        return new OnSurface(ptr, (object)this);
      }
      return null;
    }

    /// <summary>
    /// <para>Returns index of the 2d trim curve in the Brep.m_C2[] array.</para>
    /// </summary>
    public unsafe int TrimCurveIndexOf()
    {
      int ret = NativeMethods.BrepTrimTrimCurveIndexOf(m_cptr);
      return ret;
    }

    /// <summary>
    /// <para>Index of the 3d curve used for this trim's edge in Brep.m_C3[] array.</para>
    /// </summary>
    public unsafe int EdgeCurveIndexOf()
    {
      int ret = NativeMethods.BrepTrimEdgeCurveIndexOf(m_cptr);
      return ret;
    }

    /// <summary>
    /// <para>Returns index of the surface in the Brep.m_S[] array.</para>
    /// </summary>
    public unsafe int SurfaceIndexOf()
    {
      int ret = NativeMethods.BrepTrimSurfaceIndexOf(m_cptr);
      return ret;
    }

    /// <summary>
    /// <para>Returns index of the face in the Brep.m_F[] array.</para>
    /// </summary>
    public unsafe int FaceIndexOf()
    {
      int ret = NativeMethods.BrepTrimFaceIndexOf(m_cptr);
      return ret;
    }

    /// <summary>
    /// <para>Returns true if this trim is a slit.</para>
    /// </summary>
    [return: MarshalAsAttribute(UnmanagedType.U1)]
    public unsafe bool IsSlit()
    {
      unsafe
      {
        bool ret = NativeMethods.BrepTrimIsSlit(m_cptr);
        return ret;
      }
    }

    /// <summary>
    /// <para>Returns true if this trim is a seam.</para>
    /// </summary>
    [return: MarshalAsAttribute(UnmanagedType.U1)]
    public unsafe bool IsSeam()
    {
      unsafe
      {
        bool ret = NativeMethods.BrepTrimIsSeam(m_cptr);
        return ret;
      }
    }

    /// <summary>
    /// <para>Apply the xform transformation to this trim.</para>
    /// <para>Caller is responsible for dealing with changes to tolerances.</para>
    /// </summary>
    [return: MarshalAsAttribute(UnmanagedType.U1)]
    public unsafe bool TransformTrim(IOnXform xform)
    {
      unsafe
      {
        ON_BrepTrim* tempM_ptr0 = m_ptr;
        // The transform is only read, through its const pointer. Tolerances are not updated here.
        if (tempM_ptr0 == null) throw new ConstException("OnBrepTrim", "TransformTrim");
        ON_Xform* tempM_cptr0 = ((OnXform)xform).m_cptr;
        bool ret = NativeMethods.BrepTrimTransform(tempM_ptr0, tempM_cptr0);
        return ret;
      }
    }

    public unsafe OnBrepTrim Duplicate()
    {
      ON_BrepTrim* ptr = NativeMethods.BrepTrimDuplicate(m_cptr);
      if (ptr != null)
      {
        // The copy is owned by the new wrapper and has no owner object.
        return new OnBrepTrim(ptr, true, (object)null);
      }
      return null;
    }

    public static new unsafe OnBrepTrim Cast(OnObject from)
    {
      // Cast needs the source's mutable pointer and keeps the source as owner.
      ON_BrepTrim* ptr = NativeMethods.BrepTrimCast(from.m_ptr);
      if (ptr != null)
      {
        return new OnBrepTrim(ptr, false, (object)from);
      }
      return null;
    }

    public static new unsafe IOnBrepTrim ConstCast(IOnObject from)
    {
      // Works from the const pointer and returns a read-only wrapper.
      ON_BrepTrim* ptr = NativeMethods.BrepTrimConstCast(((OnObject)from).m_cptr);
      if (ptr != null)
      {
        return new OnBrepTrim(ptr, (object)from);
      }
      return null;
    }
    /// <summary>
    /// The pointers are cleared first, and the finally block ensures the base dispose still runs.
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
      NativeMethods.ON_BrepTrim_ComponentIndex(m_cptr, rc.m_ptr);
      return rc;
    }
  }
}
