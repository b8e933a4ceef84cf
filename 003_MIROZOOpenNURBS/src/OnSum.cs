using System;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// An extended precision floating point summing class.
  /// </summary>
  public partial class OnSum : IOnSum, IDisposable
  {
    /// <summary>
    /// Mutating members use only m_ptr and throw ConstException when it is null, so a wrapper with
    /// only m_cptr set is read-only.
    /// </summary>
    internal unsafe ON_Sum* m_ptr; // Modifiable
    /// <summary>
    /// Read-only members use m_cptr, which every wrapping constructor sets, so they work on const
    /// and modifiable wrappers alike.
    /// </summary>
    internal unsafe ON_Sum* m_cptr; // Const

    /// constructor for creating a new native instance of the object
    public unsafe OnSum() {
      m_bDoDelete = true;
      // Both pointers name the same new native object, and m_bDoDelete makes this wrapper free it
      // on dispose or finalization.
      ON_Sum* rc = ON_Sum_New();
      m_ptr = rc;
      m_cptr = rc;
    }

    // owner of the object (could be an opennurbs object or another .NET class object)
    internal object m_pOwnerObject;

    // memory management flag
    internal bool m_bDoDelete;

    /// <summary>
    /// Leaves both pointers null so a derived class can attach a native object later through
    /// SetNativePointers.
    /// </summary>
    protected unsafe OnSum(System.ValueType _st) { m_ptr = null; m_cptr = null; }

    // Constructs a new .NET interface instance that wraps a native object
    internal unsafe OnSum(ON_Sum* ptr, object owner) { m_cptr = ptr; m_ptr = null; m_bDoDelete = false; m_pOwnerObject = owner; }

    // Constructs a new .NET interface instance that wraps a native
    // object.  The handleDelete flag indicates if the native opennurbs object will
    // be destroyed when the .NET instance of than wrapper is destroyed.
    internal unsafe OnSum(ON_Sum* ptr, bool handleDelete) {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal unsafe OnSum(ON_Sum* ptr, bool handleDelete, object owner) {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// After this, disposing the wrapper leaves the native object alive; whoever took ownership
    /// must free it.
    /// </summary>
    internal virtual void ReleaseOwnership() { m_bDoDelete = false; }

    internal unsafe void SetPointers(ON_Sum* cptr, ON_Sum* ptr) { m_cptr = cptr; m_ptr = ptr; }

    protected void SetDoDeleteFlag(bool on) { m_bDoDelete = on; }

    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      // Only binds when no native object is attached yet and the pointer is non-zero, so it
      // returns false instead of replacing an existing binding.
      if (null == m_cptr && null == m_ptr && ptr != IntPtr.Zero)
      {
        m_cptr = (ON_Sum*)ptr.ToPointer();
        // With bConstOnly the wrapper stays read-only: m_ptr stays null and mutating members
        // throw.
        if (!bConstOnly)
          m_ptr = (ON_Sum*)ptr.ToPointer();
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(object owner) { m_pOwnerObject = owner; }

    /// <summary>
    /// The internal const instance pointer.
    /// </summary>
    public unsafe IntPtr InternalPointer { get { return new IntPtr(m_cptr); } }
    ~OnSum() { Dispose(false); } // destructor is called by garbage collector
    private unsafe void DestroyNative() { // native deleter is called by Dispose(), which no longer needs finalization
      // Only m_ptr is freed, so a const-only wrapper never deletes the object it points at, even
      // with m_bDoDelete set.
      ON_Sum* p = m_ptr; if ((p != null) && m_bDoDelete && !g_InShutDown) { ON_Sum_Dtor(p); }
      // Clearing the pointers and the flag makes a second Dispose a no-op instead of a double
      // delete.
      m_bDoDelete = false; m_ptr = null; m_cptr = null; GC.SuppressFinalize(this);
    }
    private unsafe void FinalizeNative() { // native deleter is called from the destructor
      // Same rule as DestroyNative but without GC.SuppressFinalize, since this already runs from
      // the finalizer.
      ON_Sum* p = m_ptr; if ((p != null) && m_bDoDelete && !g_InShutDown) { ON_Sum_Dtor(p); }
      m_bDoDelete = false; m_ptr = null; m_cptr = null;
    }

    public static unsafe OnSum WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner) {
      if (ptr == IntPtr.Zero) { return null; }
      // A const wrapper never owns the native object, so doDelete is ignored.
      if (isConst) { return new OnSum((ON_Sum*)ptr.ToPointer(), owner); }
      return new OnSum((ON_Sum*)ptr.ToPointer(), doDelete, owner);
    }

    /// <summary>
    /// A zero pointer gives null rather than a wrapper around nothing.
    /// </summary>
    public static unsafe OnSum WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete) {
      if (ptr == IntPtr.Zero) { return null; }
      if (isConst) { return new OnSum((ON_Sum*)ptr.ToPointer(), null); }
      return new OnSum((ON_Sum*)ptr.ToPointer(), doDelete, null);
    }

    /// <summary>
    /// Add a value to the sum
    /// </summary>
    public static unsafe void op_AdditionAssignment( OnSum arg1, double arg2 ) { ON_Sum* p = arg1.m_ptr; if (null == p) { throw new ConstException("OnSum", "op_AdditionAssignment"); } ON_Sum_op_AddAssign(p, arg2); } 

    /// <summary>
    /// Subtract a value from the sum
    /// </summary>
    public static unsafe void op_SubtractionAssignment( OnSum arg1, double arg2 ) { ON_Sum* p = arg1.m_ptr; if (null == p) { throw new ConstException("OnSum", "op_SubtractionAssignment"); } ON_Sum_op_SubAssign(p, arg2); } 

    /// <summary>
    /// Start a sum and initialize the running total to zero.
    /// </summary>
    public unsafe void Begin() {
      ON_Sum* p = m_ptr;
      if (null == p) { throw new ConstException("OnSum", "Begin"); }
      // Begin() is Begin(0.0), restarting the running total at zero.
      ON_Sum_Begin(p, 0.0);
    }

    /// <param name="starting_value">
    /// value of the first summand
    /// </param>
    /// <summary>
    /// Start a sum and assign an initial value to the first summand.
    /// </summary>
    public unsafe void Begin(double starting_value) {
      ON_Sum* p = m_ptr;
      if (null == p) { throw new ConstException("OnSum", "Begin"); }
      ON_Sum_Begin(p, starting_value);
    }

    /// <param name="x">
    /// value to be added to the current total
    /// </param>
    /// <summary>
    /// Add the next summand.
    /// </summary>
    public unsafe void Plus(double x) {
      ON_Sum* p = m_ptr;
      if (null == p) { throw new ConstException("OnSum", "Plus"); }
      ON_Sum_Plus(p, x);
    }

    /// <summary>
    /// The sum of the summands.
    /// </summary>
    public unsafe double Total() {
      ON_Sum* p = m_ptr;
      if (null == p) { throw new ConstException("OnSum", "Total"); }
      // Total needs m_ptr, so a const wrapper throws here even though it only reads.
      return ON_Sum_Total(p, 0);
    }

    /// <summary>
    /// Returns the number of summands.
    /// </summary>
    public unsafe int SummandCount() {
      // Reads through m_cptr, so this also works on a const wrapper.
      return ON_Sum_SummandCount(m_cptr);
    }

    protected virtual void Dispose(bool disposing) { if (disposing) { DestroyNative(); } else { FinalizeNative(); } } 

    public void Dispose() { Dispose(true); GC.SuppressFinalize(this); }
  }
}
