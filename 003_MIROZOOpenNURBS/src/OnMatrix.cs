using System;
using System.Runtime;


namespace MIROZO.OpenNURBS
{
  public partial class OnMatrix : IOnMatrix, IDisposable
  {
    #region members
    unsafe internal ON_Matrix* m_ptr;
    unsafe internal ON_Matrix* m_cptr;
    internal object m_pOwnerObject = null;
    internal bool m_bDoDelete;
    #endregion

    #region constructors
    /// <summary>
    /// constructor
    /// </summary>
    unsafe public OnMatrix(IOnXform arg1)
    {
      m_bDoDelete = true;
      ON_Matrix* ptr;
      ON_Xform* pXform = ((OnXform) arg1).m_cptr;
      // Allocates 48 bytes of native memory for the matrix. The size must match the native matrix
      // object, or the in-place construction below would overrun the block.
      ON_Matrix* pLtPtr = (ON_Matrix*) OpenNURBS.Module1.@new((UInt32)48);
      bool ok = false;
      try
      {
        if (pLtPtr != null)
        {
          ptr = OpenNURBS.Module1.ON_Matrix_New(pLtPtr, pXform);
          ok = true;
        }
        else
        {
          // Allocation failure leaves both pointers null. Every mutating method then throws
          // ConstException, and read-only methods pass null to native code.
          ptr = null;
          ok = true;
        }
      }
      finally
      {
        // Frees the raw block only when construction threw before ok was set. On success the block
        // belongs to the new object and must not be freed here.
        if (!ok)
        {
          OpenNURBS.Module1.delete(pLtPtr);
        }
      }
      // The writable and const pointers start equal, so this instance may both mutate and read the
      // matrix it owns.
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// constructor
    /// </summary>
    unsafe public OnMatrix(
      int row_index0, 
      int row_index1, 
      int col_index0, 
      int col_index1
    )
    {
      m_bDoDelete = true;
      ON_Matrix* ptr;
      ON_Matrix* pLtPtr = (ON_Matrix*) OpenNURBS.Module1.@new((UInt32)48);
      bool ok = false;
      try
      {
        if (pLtPtr != null)
        {
          ptr = OpenNURBS.Module1.ON_Matrix_New(pLtPtr, row_index0, row_index1, col_index0, col_index1);
          ok = true;
        }
        else
        {
          ptr = null;
          ok = true;
        }
      }
      finally
      {
        if (!ok)
        {
          OpenNURBS.Module1.delete(pLtPtr);
        }
      }
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// constructor
    /// </summary>
    unsafe public OnMatrix(
      int rows, 
      int columns
    )
    {
      m_bDoDelete = true;
      ON_Matrix* ptr;
      ON_Matrix* pLtPtr = (ON_Matrix*) OpenNURBS.Module1.@new((UInt32)48);
      bool ok = false;
      try
      {
        if (pLtPtr != null)
        {
          ptr = OpenNURBS.Module1.ON_Matrix_New(pLtPtr, rows, columns);
          ok = true;
        }
        else
        {
          ptr = null;
          ok = true;
        }
      }
      finally
      {
        if (!ok)
        {
          OpenNURBS.Module1.delete(pLtPtr);
        }
      }
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// default constructor
    /// </summary>
    unsafe public OnMatrix()
    {
      m_bDoDelete = true;
      ON_Matrix* ptr;
      ON_Matrix* pLtPtr = (ON_Matrix*) OpenNURBS.Module1.@new((UInt32)48);
      bool ok = false;
      try
      {
        if (pLtPtr != null)
        {
          ptr = OpenNURBS.Module1.ON_Matrix_New(pLtPtr);
          ok = true;
        }
        else
        {
          ptr = null;
          ok = true;
        }
      }
      finally
      {
        if (!ok)
        {
          OpenNURBS.Module1.delete(pLtPtr);
        }
      }
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// constructor
    /// </summary>
    unsafe public OnMatrix(IOnMatrix other)
    {
      // The cast throws if other is an IOnMatrix that is not an OnMatrix. Only the const pointer
      // of the source is read, so a const wrapper can still be copied.
      OnMatrix pTemp1 = (OnMatrix)other;
      m_bDoDelete = true;
      ON_Matrix* ptr;
      ON_Matrix* pOther = pTemp1.m_cptr;
      ON_Matrix* pLtPtr = (ON_Matrix*) OpenNURBS.Module1.@new((UInt32)48);
      bool ok = false;
      try
      {
        if (pLtPtr != null)
        {
          ptr = OpenNURBS.Module1.ON_Matrix_New(pLtPtr, pOther);
          ok = true;
        }
        else
        {
          ptr = null;
          ok = true;
        }
      }
      finally
      {
        if (!ok)
        {
          OpenNURBS.Module1.delete(pLtPtr);
        }
      }
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// Default constructor that doesn't do anything.  Intended for use when creating an
    /// array of this object where the array constructor requires a default constructor.
    /// </summary>
    unsafe protected OnMatrix(System.ValueType s)
    {
      // Leaves both pointers null and m_bDoDelete false, so an instance made this way owns nothing
      // until SetNativePointers gives it one.
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// If owner is non-null, then we won't do our own cleanup.
    /// </summary>
    unsafe internal OnMatrix(ON_Matrix* ptr, object owner)
    {
      // this is const object intended to wrap a pointer to something
      // that will get deleted by someone else. We do not want to inadvertantly
      // delete it
      m_cptr = ptr;
      // A null writable pointer makes every mutating method throw ConstException, which keeps this
      // view read-only.
      m_ptr = null;
      m_bDoDelete = false;
      // Holding the owner keeps it from being garbage collected while this wrapper still points
      // into memory it manages.
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// constructor intended to wrap raw pointers generated internally
    /// </summary>
    unsafe internal OnMatrix(ON_Matrix* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    /// <summary>
    /// constructor intended to wrap raw pointers generated internally
    /// </summary>
    unsafe internal OnMatrix(ON_Matrix* ptr, bool handleDelete, object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// After this call, disposal leaves the native matrix alone, so whoever takes over must free it
    /// exactly once.
    /// </summary>
    internal virtual void ReleaseOwnership() { m_bDoDelete = false; }

    unsafe internal void SetPointers(ON_Matrix* cptr, ON_Matrix* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    /// <summary>
    /// Use this function to change if object is deleted when garbage
    /// collection is performed.
    /// </summary>
    protected void SetDoDeleteFlag(bool on)
    {
      m_bDoDelete = on;
    }

    /// <summary>
    /// Use this function with extreme caution.  It is intended to allow
    /// classes that are managing memory on a native side as a const object
    /// point to a non-const version of the object to provide greater
    /// functionality.  This should ONLY be used by such classes.
    /// </summary>
    unsafe protected bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      // Pointers are set only on an empty wrapper and only from a non-null pointer, so an existing
      // native object is never silently replaced.
      if (null == m_cptr && null == m_ptr && (ptr != IntPtr.Zero))
      {
        m_cptr = (ON_Matrix*)ptr.ToPointer();
        // With bConstOnly true, m_ptr stays null and the wrapper stays read-only.
        if (!bConstOnly)
          m_ptr = m_cptr;

        return true;
      }
      return false;
    }

    /// <summary>
    /// If we are wrapping a native object that is contained and managed by another
    /// native object, then we need to provide a managed reference to the owning class.
    /// This way the owner class won't get garbage collected before the object we
    /// are wrapping.
    /// </summary>
    /// <param name="owner"></param>
    protected void SetOwnerReference(object owner)
    {
      m_pOwnerObject = owner;
    }
    #endregion

    #region properties

    /// <summary> Return the IntPtr for this object (const version). </summary>
    unsafe public IntPtr InternalPointer
    {
      get
      {
        // return a new IntPtr created from our m_cptr which should
        // point to the unmanaged object at all times
        IntPtr ret = new IntPtr(m_cptr);
        return ret;
      }
    }

    #endregion

    #region static_methods

    /// <summary>
    /// Wrap a native pointer into a managed object.  Useful when calling native
    /// code and trying to marshal a class that is assumed to be managed on the C#
    /// side but isn't.
    /// </summary>
    unsafe public static OnMatrix WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, Object owner)
    {
      // A null native pointer gives null rather than a wrapper around nothing.
      if (ptr == IntPtr.Zero)
        return null;
      // A const wrapper never deletes, so doDelete is ignored on
      // this path.
      if (isConst)
        return new OnMatrix((ON_Matrix*)ptr.ToPointer(), owner);
      else
        return new OnMatrix((ON_Matrix*)ptr.ToPointer(), doDelete, owner);
    }
    unsafe public static OnMatrix WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnMatrix((ON_Matrix*)ptr.ToPointer(), null);
      else
        return new OnMatrix((ON_Matrix*)ptr.ToPointer(), doDelete);
    }
    #endregion

    #region methods
    unsafe public void EmergencyDestroy()
    {
      // Mutating methods check m_ptr rather than m_cptr, so calling them on a const wrapper throws
      // ConstException instead of writing to memory it does not own.
      ON_Matrix* p = m_ptr;
      if( null == p )
        throw new ConstException("OnMatrix", "EmergencyDestroy");
      OpenNURBS.Module1.ON_Matrix_EmergencyDestroy((ON_Matrix*)p);
    }

    unsafe public bool IsValid()
    {
      // Read-only queries use m_cptr, so they work on const wrappers as well as writable ones.
      bool rc = OpenNURBS.Module1.ON_Matrix_IsValid(m_cptr);
      return rc;
    }

    unsafe public int IsSquare()
    {
      int rc = OpenNURBS.Module1.ON_Matrix_IsSquare(m_cptr);
      return rc;
    }

    unsafe public int RowCount()
    {
      int rc = OpenNURBS.Module1.ON_Matrix_RowCount(m_cptr);
      return rc;
    }

    unsafe public int ColCount()
    {
      int rc = OpenNURBS.Module1.ON_Matrix_ColCount(m_cptr);
      return rc;
    }

    unsafe public int MinCount()
    {
      int rc = OpenNURBS.Module1.ON_Matrix_MinCount(m_cptr);
      return rc;
    }

    unsafe public int MaxCount()
    {
      int rc = OpenNURBS.Module1.ON_Matrix_MaxCount(m_cptr);
      return rc;
    }

    unsafe public void RowScale(int dest_row, double s)
    {
      ON_Matrix* p = m_ptr;
      if( null == p )
        throw new ConstException("OnMatrix", "RowScale");
      OpenNURBS.Module1.ON_Matrix_RowScale((ON_Matrix*)p, dest_row, s);
    }

    unsafe public void ColScale(int dest_col, double s)
    {
      ON_Matrix* p = m_ptr;
      if( null == p )
        throw new ConstException("OnMatrix", "ColScale");
      OpenNURBS.Module1.ON_Matrix_ColScale((ON_Matrix*)p, dest_col, s);
    }

    unsafe public void RowOp(
      int dest_row, 
      double s, 
      int src_row
    )
    {
      ON_Matrix* p = m_ptr;
      if( null == p )
        throw new ConstException("OnMatrix", "RowOp");
      OpenNURBS.Module1.ON_Matrix_RowOp((ON_Matrix*)p, dest_row, s, src_row);
    }

    unsafe public void ColOp(
      int dest_col, 
      double s, 
      int src_col
    )
    {
      ON_Matrix* p = m_ptr;
      if( null == p )
        throw new ConstException("OnMatrix", "ColOp");
      OpenNURBS.Module1.ON_Matrix_ColOp((ON_Matrix*)p, dest_col, s, src_col);
    }

    unsafe public bool Create(
      int row_index0, 
      int row_index1, 
      int col_index0, 
      int col_index1
    )
    {
      ON_Matrix* p = m_ptr;
      if( null == p )
        throw new ConstException("OnMatrix", "Create");
      bool rc = OpenNURBS.Module1.ON_Matrix_Create((ON_Matrix*)p, row_index0, row_index1, col_index0, col_index1);
    
      return rc;
    }

    unsafe public bool Create(
      int rows, 
      int columns
    )
    {
      ON_Matrix* p = m_ptr;
      if( null == p )
        throw new ConstException("OnMatrix", "Create");
      bool rc = OpenNURBS.Module1.ON_Matrix_Create((ON_Matrix*)p, rows, columns);
    
      return rc;
    }

    unsafe public void Destroy()
    {
      ON_Matrix* p = m_ptr;
      if( null == p )
        throw new ConstException("OnMatrix", "Destroy");
      OpenNURBS.Module1.ON_Matrix_Destroy((ON_Matrix*)p);
    }

    unsafe public void Zero()
    {
      ON_Matrix* p = m_ptr;
      if( null == p )
        throw new ConstException("OnMatrix", "Zero");
      OpenNURBS.Module1.ON_Matrix_Zero((ON_Matrix*)p);
    }

    unsafe public void SetDiagonal(IArraydouble arg1)
    {
      ON_Matrix* p = m_ptr;
      if( null == p )
        throw new ConstException("OnMatrix", "SetDiagonal");
      Arraydouble pTemp1 = (Arraydouble)arg1;
      OpenNURBS.Module1.ON_Matrix_SetDiagonal((ON_Matrix*)p, pTemp1.m_cptr);
    }

    unsafe public void SetDiagonal(double d)
    {
      ON_Matrix* p = m_ptr;
      if( null == p )
        throw new ConstException("OnMatrix", "SetDiagonal");
      OpenNURBS.Module1.ON_Matrix_SetDiagonal((ON_Matrix*)p, d);
    }

    unsafe public bool Transpose()
    {
      ON_Matrix* p = m_ptr;
      if( null == p )
        throw new ConstException("OnMatrix", "Transpose");
      bool rc = OpenNURBS.Module1.ON_Matrix_Transpose((ON_Matrix*)p);
    
      return rc;
    }

    unsafe public bool SwapRows(
      int row0, 
      int row1
    )
    {
      ON_Matrix* p = m_ptr;
      if( null == p )
        throw new ConstException("OnMatrix", "SwapRows");
      bool rc = OpenNURBS.Module1.ON_Matrix_SwapRows((ON_Matrix*)p, row0, row1);
    
      return rc;
    }

    unsafe public bool SwapCols(
      int col0, 
      int col1
    )
    {
      ON_Matrix* p = m_ptr;
      if( null == p )
        throw new ConstException("OnMatrix", "SwapCols");
      bool rc = OpenNURBS.Module1.ON_Matrix_SwapCols((ON_Matrix*)p, col0, col1);
    
      return rc;
    }

    unsafe public bool Invert(double zero_tolerance)
    {
      ON_Matrix* p = m_ptr;
      if( null == p )
        throw new ConstException("OnMatrix", "Invert");
      bool rc = OpenNURBS.Module1.ON_Matrix_Invert((ON_Matrix*)p, zero_tolerance);
    
      return rc;
    }

    unsafe public bool Multiply(
      IOnMatrix arg1, 
      IOnMatrix arg2
    )
    {
      ON_Matrix* p = m_ptr;
      if( null == p )
        throw new ConstException("OnMatrix", "Multiply");
      // The operands are only read, so their const pointers are enough. Each argument must be an
      // OnMatrix, or the cast throws.
      ON_Matrix* pA = ((OnMatrix) arg1).m_cptr;
      ON_Matrix* pB = ((OnMatrix) arg2).m_cptr;
      bool rc = OpenNURBS.Module1.ON_Matrix_Multiply((ON_Matrix*)p, pA, pB);
    
      return rc;
    }

    unsafe public bool Add(
      IOnMatrix arg1, 
      IOnMatrix arg2
    )
    {
      ON_Matrix* p = m_ptr;
      if( null == p )
        throw new ConstException("OnMatrix", "Add");
      ON_Matrix* pA = ((OnMatrix) arg1).m_cptr;
      ON_Matrix* pB = ((OnMatrix) arg2).m_cptr;
      bool rc = OpenNURBS.Module1.ON_Matrix_Add((ON_Matrix*)p, pA, pB);
    
      return rc;
    }

    unsafe public bool Scale(double arg1)
    {
      ON_Matrix* p = m_ptr;
      if( null == p )
        throw new ConstException("OnMatrix", "Scale");
      bool rc = OpenNURBS.Module1.ON_Matrix_Scale((ON_Matrix*)p, arg1);
    
      return rc;
    }

    unsafe public bool BackSolve(
      double zero_tolerance, 
      int Bsize, 
      ArrayOn3dPoint B, 
      out ArrayOn3dPoint X
    )
    {
      // If B holds fewer than Bsize points, the native solver would read past its end. In that
      // case X is set to null and the method returns false without touching native code.
      if (B.Count() < Bsize)
      {
        X = null;
        return false;
      }

      NativeArrayOn3dPoint* B1;

      B1 = B.m_ptr;
      // Reads the element buffer through the handle stored 4 bytes into the native point array.
      ON_3dPoint* Bptr = Handles.Ptr<ON_3dPoint>(*(int*)((byte*)B1 + 4));

      X = new ArrayOn3dPoint();
      NativeArrayOn3dPoint* X1;
      X1 = X.m_ptr;

      // The column count of this matrix sets how many solution points X must hold.
      int count = OpenNURBS.Module1.ON_Matrix_ColCount(m_cptr);
      // A new output array with no native storage cannot receive results, so the method throws
      // instead of passing a null buffer on.
      if (X1 == null)
        throw new ConstException("ArrayOn3dPoint", "SetCapacity");

      // Sizes the output array to the matrix column count before the native solve writes into it,
      // so the solver has room for one point per column.
      OpenNURBS.Module1.NativeArrayOn3dPoint_BackSolve(X1, count);
      // Same 4-byte offset as for B. It is read only after the capacity call, because setting the
      // capacity can reallocate the element buffer and leave an earlier pointer stale.
      ON_3dPoint* Xptr = Handles.Ptr<ON_3dPoint>(*(int*)((byte*)X1 + 4));
      bool rc = OpenNURBS.Module1.ON_Matrix_BackSolve(m_cptr, zero_tolerance, Bsize, Bptr, Xptr);
      return rc;
    }

    unsafe public bool IsRowOrthoganal()
    {
      bool rc = OpenNURBS.Module1.ON_Matrix_IsRowOrthoganal(m_cptr);
      return rc;
    }

    unsafe public bool IsRowOrthoNormal()
    {
      bool rc = OpenNURBS.Module1.ON_Matrix_IsRowOrthoNormal(m_cptr);
      return rc;
    }

    unsafe public bool IsColOrthoganal()
    {
      bool rc = OpenNURBS.Module1.ON_Matrix_IsColOrthoganal(m_cptr);
      return rc;
    }

    unsafe public bool IsColOrthoNormal()
    {
      bool rc = OpenNURBS.Module1.ON_Matrix_IsColOrthoNormal(m_cptr);
      return rc;
    }
    #endregion

    #region dispose pattern
    private void DisposeNative()
    {
      FinalizeNative();
      GC.SuppressFinalize(this);
    }

    private unsafe void FinalizeNative()
    {
      ON_Matrix* ptr = m_ptr;
      if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
      {
        Module1.ON_Matrix_Destroy(ptr);
        Module1.delete(ptr);
      }
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
    }

    virtual protected void Dispose(bool a)
    {
      // Disposing is true only on an explicit Dispose call. The finalizer path must not touch
      // other managed objects, so it only releases native state.
      if (a)
      {
        DisposeNative();
      }
      else
      {
        // Release unmanaged resources. If disposing is false,
        // only the following code is executed.
        FinalizeNative();
      }
    }

    public void Dispose()
    {
      Dispose(true);
      // Native cleanup has already run, so the finalizer is suppressed to avoid releasing the same
      // matrix twice.
      GC.SuppressFinalize(this);
    }
    #endregion

    public double this[int index1, int index2] { get { return get_m(index1, index2); } }

    public unsafe double get_m(int index1, int index2)
    {
      return Module1.ON_Matrix_get_m(m_cptr, index1, index2);
    }

    public unsafe bool BackSolve(double zero_tolerance, int pt_dim, int Bsize, int Bpt_stride, double[] Bpt, int Xpt_stride, out double[] Xpt)
    {
      return Module1.ON_Matrix_BackSolve(m_cptr, zero_tolerance, pt_dim, Bsize, Bpt_stride, Bpt, Xpt_stride, out Xpt);
    }
  }
}
