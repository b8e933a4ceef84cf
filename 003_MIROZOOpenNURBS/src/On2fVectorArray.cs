/*
 * Wraps a native array of float 2d vectors and holds two views of it: m_cptr for read-only calls
 * and m_ptr for calls that change the data. A read-only wrapper has m_ptr null, so Transform and
 * SwapCoordinates throw ConstException on it, while GetBBox reads through m_cptr and still works.
 * Each pointer change is mirrored into the base class's own pointer fields so both layers agree.
 * Dispose nulls both views and then hands off to the base.
 */
using System;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Array of 2d vectors.
  /// Note: Do not use this class unless you have a specific reason for using 
  /// an array of ON_2fVector objects.
  /// </summary>
  [System.Reflection.DefaultMember("Item")]
  public partial class On2fVectorArray : ArrayOn2fVector, IOn2fVectorArray
  {
    /// <summary>
    /// Mutable view; null means the wrapper is read-only or already disposed, and mutating methods
    /// test it first.
    /// </summary>
    internal unsafe ON_2fVectorArray* m_ptr;
    internal unsafe ON_2fVectorArray* m_cptr;

    /// <summary>
    /// Creates a wrapper over a newly obtained native array with handleDelete true and no owner.
    /// </summary>
    public unsafe On2fVectorArray() : this((ON_2fVectorArray*)Module1.@new(16u), true, null) { }

    /// <summary>
    /// Const wrapper: m_ptr is left null, so only reading methods can be used.
    /// </summary>
    internal unsafe On2fVectorArray(ON_2fVectorArray* ptr, object owner) : base((NativeVector2fArray*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    /// <summary>
    /// Both views share ptr; handleDelete tells the base whether to delete the native array.
    /// </summary>
    internal unsafe On2fVectorArray(ON_2fVectorArray* ptr, bool handleDelete, object owner) : base((NativeVector2fArray*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// Keeps this class and the base pointing at the same array; passing a null ptr with a non-null
    /// cptr makes the wrapper read-only.
    /// </summary>
    internal unsafe void SetPointers(ON_2fVectorArray* cptr, ON_2fVectorArray* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
      base.m_cptr = (NativeVector2fArray*)cptr;
      base.m_ptr = (NativeVector2fArray*)ptr;
    }
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]  bool bConstOnly)
    {
      // Succeeds only on an unattached wrapper with a nonzero ptr; otherwise it returns false and
      // leaves every field untouched.
      if (null == m_cptr && null == m_ptr && ptr != IntPtr.Zero)
      {
        m_cptr = (ON_2fVectorArray*)ptr.ToPointer();
        // When bConstOnly is true only m_cptr is set, giving a read-only wrapper.
        if (!bConstOnly)
        {
          m_ptr = (ON_2fVectorArray*)ptr.ToPointer();
        }
        // The base gets the same pointer and flag so its fields stay in step.
        base.SetNativePointers(ptr, bConstOnly);
        return true;
      }
      return false;
    }

    /// <summary>
    /// Zero gives null. Const wrappers ignore doDelete.
    /// </summary>
    public static unsafe On2fVectorArray WrapNativePointer(IntPtr ptr,
                                                           [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool isConst,
                                                           [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
      {
        return null;
      }
      if (isConst)
      {
        return new On2fVectorArray((ON_2fVectorArray*)ptr.ToPointer(), owner);
      }
      // Mutable wrapper; doDelete is passed on as handleDelete together with the given owner.
      return new On2fVectorArray((ON_2fVectorArray*)ptr.ToPointer(), doDelete, owner);
    }
    
    /// <summary>
    /// Behaves like the overload above, passing null as the owner.
    /// </summary>
    public static unsafe On2fVectorArray WrapNativePointer(IntPtr ptr,
                                                           [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool isConst,
                                                           [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool doDelete)
    {
      if (ptr == IntPtr.Zero)
      {
        return null;
      }
      if (isConst)
      {
        return new On2fVectorArray((ON_2fVectorArray*)ptr.ToPointer(), null);
      }
      return new On2fVectorArray((ON_2fVectorArray*)ptr.ToPointer(), doDelete, null);
    }
    
    /// <summary>
    /// Leaves both views null, after which mutating calls throw ConstException.
    /// </summary>
    private unsafe void ClearPointers()
    {
      m_ptr = null;
      m_cptr = null;
    }
    
    /// <summary>
    /// Transforms each vector using the supplied transformation matrix.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool Transform(IOnXform arg1)
    {
      // Copied to a local so the check and the native call use one value.
      ON_2fVectorArray* ptr = m_ptr;
      if (null != ptr)
      {
        // The cast requires an OnXform: a null argument gives NullReferenceException and another
        // IOnXform type gives InvalidCastException.
        ON_Xform* arg2 = ((OnXform)arg1).m_cptr;
        return Module1.ON_2fVectorArray_Transform(ptr, arg2);
      }
      else 
        throw new ConstException("On2fVectorArray", "Transform");
    }

    /// <summary>
    /// Works in place through m_ptr and throws ConstException on const or disposed wrappers; the
    /// two indices reach native code without checks.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool SwapCoordinates(int arg1, int arg2)
    {
      ON_2fVectorArray* ptr = m_ptr;
      if (null != ptr)
        return Module1.ON_2fVectorArray_SwapCoordinates(ptr, arg1, arg2);
      else 
        throw new ConstException("On2fVectorArray", "SwapCoordinates");
    }

    protected override void Dispose([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool disposing)
    {
      if (disposing)
      {
        try
        {
          // Explicit disposal clears the views first, and the finally still runs base.Dispose if
          // that throws.
          ClearPointers();
        }
        finally
        {
          base.Dispose(disposing);
        }
      }
      else
      {
        // Finalizer path: the fields are not touched and only the base cleanup runs.
        base.Dispose(disposing);
      }

    }


    /// <summary>
    /// Uses m_cptr, so const wrappers can call it; the float arrays go to native code as given.
    /// </summary>
    public unsafe bool GetBBox(float[] boxmin, float[] boxmax)
    {
      return Module1.ON_2fVectorArray_GetBBox(m_cptr, boxmin, boxmax);
    }

    /// <summary>
    /// arg3 is a bool and is forwarded unchanged.
    /// </summary>
    public unsafe bool GetBBox(float[] boxmin, float[] boxmax, bool arg3)
    {
      return Module1.ON_2fVectorArray_GetBBox(m_cptr, boxmin, boxmax, arg3);
    }
  }
}
