/*
 * Wraps a native array of float 3d points and holds it through two views: m_cptr for reading and
 * m_ptr for mutation. Instances are made through WrapNativePointer, which picks the read-only or
 * the writable internal constructor. A read-only wrapper has m_ptr null, so Transform and
 * SwapCoordinates throw ConstException, while GetBBox reads via m_cptr. Every pointer change is
 * mirrored into the base class's fields, and Dispose clears both views before the base disposes.
 */
using System;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Array of 3d points (useful for physics, graphics, etc.). 
  /// Note: Do not use this class unless you have a specific reason for using 
  /// an array of ON_3fPoint objects.
  /// </summary>
  [System.Reflection.DefaultMember("Item")]
  public partial class On3fPointArray : ArrayOn3fPoint, IOn3fPointArray
  {
    /// <summary>
    /// Writable view; null for const wrappers and after Dispose, and mutating methods check it
    /// first.
    /// </summary>
    internal unsafe ON_3fPointArray* m_ptr;
    internal unsafe ON_3fPointArray* m_cptr;

    /// <summary>
    /// Const wrapper: only m_cptr is set, so mutation throws ConstException.
    /// </summary>
    internal unsafe On3fPointArray(ON_3fPointArray* ptr, object owner) : base((NativePoint3fArray*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    /// <summary>
    /// Both views share ptr; handleDelete is given to the base to decide whether it deletes the
    /// native array.
    /// </summary>
    internal unsafe On3fPointArray(ON_3fPointArray* ptr, bool handleDelete, object owner) : base((NativePoint3fArray*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// Sets this class's and the base's pointers together; a null ptr with a non-null cptr makes
    /// the wrapper read-only.
    /// </summary>
    internal unsafe void SetPointers(ON_3fPointArray* cptr, ON_3fPointArray* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
      base.m_cptr = (NativePoint3fArray*)cptr;
      base.m_ptr = (NativePoint3fArray*)ptr;
    }
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]  bool bConstOnly)
    {
      // Only attaches to an unattached wrapper with a nonzero ptr; otherwise it returns false and
      // changes nothing.
      if (null == m_cptr && null == m_ptr && ptr != IntPtr.Zero)
      {
        m_cptr = (ON_3fPointArray*)ptr.ToPointer();
        // With bConstOnly true, m_ptr stays null and the wrapper is read-only.
        if (!bConstOnly)
        {
          m_ptr = (ON_3fPointArray*)ptr.ToPointer();
        }
        // The base receives the same pointer and flag so both layers agree.
        base.SetNativePointers(ptr, bConstOnly);
        return true;
      }
      return false;
    }

    /// <summary>
    /// Zero gives null. Const wrappers ignore doDelete.
    /// </summary>
    public static unsafe On3fPointArray WrapNativePointer(IntPtr ptr,
                                                          [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool isConst,
                                                          [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
      {
        return null;
      }
      if (isConst)
      {
        return new On3fPointArray((ON_3fPointArray*)ptr.ToPointer(), owner);
      }
      // Writable wrapper; doDelete becomes handleDelete and owner passes through.
      return new On3fPointArray((ON_3fPointArray*)ptr.ToPointer(), doDelete, owner);
    }
    
    /// <summary>
    /// Same as the overload above, with a null owner.
    /// </summary>
    public static unsafe On3fPointArray WrapNativePointer(IntPtr ptr,
                                                          [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool isConst,
                                                          [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool doDelete)
    {
      if (ptr == IntPtr.Zero)
      {
        return null;
      }
      if (isConst)
      {
        return new On3fPointArray((ON_3fPointArray*)ptr.ToPointer(), null);
      }
      return new On3fPointArray((ON_3fPointArray*)ptr.ToPointer(), doDelete, null);
    }
    
    /// <summary>
    /// Nulls both views; mutating calls then throw ConstException.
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
      // Local copy so the check and the native call use one pointer.
      ON_3fPointArray* ptr = m_ptr;
      if (null != ptr)
      {
        // Must be an OnXform: null throws NullReferenceException, and any other IOnXform type
        // throws InvalidCastException.
        ON_Xform* arg2 = ((OnXform)arg1).m_cptr;
        return Module1.ON_3fPointArray_Transform(ptr, arg2);
      }
      else 
        throw new ConstException("On3fPointArray", "Transform");
    }

    /// <summary>
    /// Changes the points in place via m_ptr, throwing ConstException on const or disposed
    /// wrappers; the indices are not checked here.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool SwapCoordinates(int arg1, int arg2)
    {
      ON_3fPointArray* ptr = m_ptr;
      if (null != ptr)
        return Module1.ON_3fPointArray_SwapCoordinates(ptr, arg1, arg2);
      else 
        throw new ConstException("On3fPointArray", "SwapCoordinates");
    }

    protected override void Dispose([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool disposing)
    {
      if (disposing)
      {
        try
        {
          // Explicit disposal clears the views first; the finally makes sure base.Dispose still
          // runs.
          ClearPointers();
        }
        finally
        {
          base.Dispose(disposing);
        }
      }
      else
      {
        // Finalizer path: fields are left set and only the base cleanup runs.
        base.Dispose(disposing);
      }

    }


    /// <summary>
    /// Uses m_cptr, so it works on const wrappers; the float arrays are passed as given.
    /// </summary>
    public unsafe bool GetBBox(float[] boxmin, float[] boxmax)
    {
      return Module1.ON_3fPointArray_GetBBox(m_cptr, boxmin, boxmax);
    }

    /// <summary>
    /// bGrowBox is an int and is forwarded unchanged.
    /// </summary>
    public unsafe bool GetBBox(float[] boxmin, float[] boxmax, int bGrowBox)
    {
      return Module1.ON_3fPointArray_GetBBox(m_cptr, boxmin, boxmax, bGrowBox);
    }
  }
}
