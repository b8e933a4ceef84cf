using System;
using System.Runtime.InteropServices;


namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// The ON_Evaluator class provides an abstract interface 
  /// for reading the return value of functions.
  /// </summary>
  public partial class OnEvaluator : IOnEvaluator, IDisposable
  {
    /// <summary>
    /// Mutating access goes through m_ptr; a const wrapper leaves it null.
    /// </summary>
    internal unsafe ON_Evaluator* m_ptr; // Modifiable
    /// <summary>
    /// m_cptr is set by every wrapping constructor and used by the read-only members.
    /// </summary>
    internal unsafe ON_Evaluator* m_cptr; // Const

    // owner of the object (could be an opennurbs object or another .NET class object)
    internal object m_pOwnerObject;

    // memory management flag
    internal bool m_bDoDelete;

    /// <summary>
    /// Leaves both pointers null so a derived class can attach a native object later through
    /// SetNativePointers.
    /// </summary>
    protected unsafe OnEvaluator(ValueType _st) { m_ptr = null; m_cptr = null; }

    // Constructs a new .NET interface instance that wraps a native object
    internal unsafe OnEvaluator(ON_Evaluator* ptr, object owner) { m_cptr = ptr; m_ptr = null; m_bDoDelete = false; m_pOwnerObject = owner; }

    // Constructs a new .NET interface instance that wraps a native
    // object.  The handleDelete flag indicates if the native opennurbs object will
    // be destroyed when the .NET instance of than wrapper is destroyed.
    internal unsafe OnEvaluator(ON_Evaluator* ptr, bool handleDelete) {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal unsafe OnEvaluator(ON_Evaluator* ptr, bool handleDelete, object owner) {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// After this, disposing the wrapper leaves the native object alive.
    /// </summary>
    internal virtual void ReleaseOwnership() { m_bDoDelete = false; }

    internal unsafe void SetPointers(ON_Evaluator* cptr, ON_Evaluator* ptr) { m_cptr = cptr; m_ptr = ptr; }

    protected void SetDoDeleteFlag(bool on) { m_bDoDelete = on; }

    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      // Binds only once, and only to a non-zero pointer; otherwise returns false and keeps the
      // existing pointers.
      if (null == m_cptr && null == m_ptr && ptr != IntPtr.Zero)
      {
        m_cptr = (ON_Evaluator*)ptr.ToPointer();
        // With bConstOnly the wrapper stays read-only because m_ptr stays null.
        if (!bConstOnly)
          m_ptr = (ON_Evaluator*)ptr.ToPointer();
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(object owner) { m_pOwnerObject = owner; }

    /// <summary>
    /// The internal const instance pointer.
    /// </summary>
    public unsafe IntPtr InternalPointer { get { return new IntPtr(m_cptr); } }

    ~OnEvaluator() { Dispose(false); } // destructor is called by garbage collector

    public static unsafe OnEvaluator WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner) {
      if (ptr == IntPtr.Zero) { return null; }
      // A const wrapper never owns the native object, so doDelete is ignored.
      if (isConst) { return new OnEvaluator((ON_Evaluator*)ptr.ToPointer(), owner); }
      return new OnEvaluator((ON_Evaluator*)ptr.ToPointer(), doDelete, owner);
    }

    public static unsafe OnEvaluator WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete) {
      if (ptr == IntPtr.Zero) { return null; }
      if (isConst) { return new OnEvaluator((ON_Evaluator*)ptr.ToPointer(), null); }
      return new OnEvaluator((ON_Evaluator*)ptr.ToPointer(), doDelete, null);
    }
    
    /// <summary>
    /// Number of independent variables.
    /// </summary>
    public unsafe int m_parameter_count { get { return *(int*)((byte*)m_cptr + 4); } }

    /// <summary>
    /// Number of returned values.
    /// </summary>
    public unsafe int m_value_count { get { return *(int*)((byte*)m_cptr + 8); } }

    /// <summary>
    /// The interface view always wraps through m_cptr, giving read-only access even when the
    /// wrapper is modifiable.
    /// </summary>
    unsafe IArrayOnInterval IOnEvaluator.m_domain { get { return new ArrayOnInterval((NativeInterval*)((byte*)m_cptr + 12), this); } }
    /// <summary>
    /// The domain of the evaluator.
    /// </summary>
    public unsafe ArrayOnInterval m_domain { get { ON_Evaluator* p = m_ptr; if (null == p) return new ArrayOnInterval((NativeInterval*)((byte*)m_cptr + 12), this); return new ArrayOnInterval((NativeInterval*)((byte*)p + 12), false, this); } }

    unsafe IArraybool IOnEvaluator.m_bPeriodicParameter { get { return new Arraybool((NativeBoolArray*)((byte*)m_cptr + 28), this); } }
    /// <summary>
    /// True if the i-th parameter is periodic.
    /// </summary>
    public unsafe Arraybool m_bPeriodicParameter { get { ON_Evaluator* p = m_ptr; if (null == p) return new Arraybool((NativeBoolArray*)((byte*)m_cptr + 28), this); return new Arraybool((NativeBoolArray*)((byte*)p + 28), false, this); } }

    /// <returns>
    /// True if the evaluator's domain is finite.
    /// </returns>
    /// <summary>
    /// Metadata inquiry.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool FiniteDomain() {
      return ON_Evaluator_FiniteDomain(m_cptr);
    }

    /// <returns>
    /// True if the i-th independent variable is periodic.
    /// </returns>
    /// <param name="parameter_index">
    /// index of the parameter to test for periodicity.
    /// (0 &lt;= parameter_index &lt; m_parameter_count)
    /// </param>
    /// <summary>
    /// Use the m_bPeriodicParameter[] array to return periodic information.  
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Periodic(int parameter_index) {
      // parameter_index is passed to native code unchecked; the documented range is 0 to
      // m_parameter_count - 1.
      return ON_Evaluator_Periodic(m_cptr, parameter_index);
    }

    private void ReleaseOnDispose()
    {
      ReleaseOnFinalize();
      GC.SuppressFinalize(this);
    }

    private unsafe void ReleaseOnFinalize()
    {
      ON_Evaluator* ptr = m_ptr;
      if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
      {
        Module1.delete(ptr);
      }
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
    }

    protected virtual void Dispose(bool disposing) { if (disposing) { ReleaseOnDispose(); } else { ReleaseOnFinalize(); } } 

    public void Dispose() { Dispose(true); GC.SuppressFinalize(this); }

    public unsafe OnInterval Domain(int parameter_index)
    {
      OnInterval rc = new OnInterval();
      Module1.ON_Evaluator_Domain(m_cptr, parameter_index, rc.m_ptr);
      return rc;
    }
  }
}
