/*
 * Wraps a native array of mesh parts, each a 24-byte element, in the same way as the mesh-face
 * wrapper. Reads cast m_cptr to the ON_ArrayOnMeshPart layout, and edits need m_ptr or throw
 * ConstException. Capacity changes, reversing, appending and inserting go through the
 * oARRAYONMESHPART_* routines. Element access returns OnMeshPart views that point into the buffer
 * at vector + index*24 and hold this array as owner. The constructors and WrapNativePointer decide
 * which pointers exist and whether disposal frees the native array.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using MIROZO.OpenNURBS.ValueTypes;
using NurbsArrayEnumerators;

namespace MIROZO.OpenNURBS
{
 /// <summary>
 /// PInvoke wrapper class for ON_ArrayOnMeshPart
 /// </summary>
 public partial class ArrayOnMeshPart : Object, IArrayOnMeshPart, IDisposable
 {
#pragma warning disable 0169

  /// <summary>
  /// Field order matches the native layout, so casting a native pointer to this struct reads count
  /// and capacity at the native offsets.
  /// </summary>
  [StructLayout(LayoutKind.Sequential)] internal unsafe struct ON_ArrayOnMeshPart
  {
   /// <summary>
   /// Leading slot stands for the native object's virtual table pointer, so vector starts 4 bytes in.
   /// </summary>
   public int vptr_ON_ArrayOnMeshPart;
   /// <summary>
   /// Int handle for the buffer address; the vector property resolves it through Handles.
   /// </summary>
   public int vector_h;
   public byte* vector { get => Handles.Ptr<byte>(vector_h); set => vector_h = Handles.Of(value); }
   /// <summary>
   /// Parts in use; valid indices run from 0 to m_count - 1.
   /// </summary>
   public int m_count;
   /// <summary>
   /// Allocated 24-byte slots; SetCount refuses any count above it.
   /// </summary>
   public int m_capacity;
  }
#pragma warning restore 0169
  #region PInvoke functions

  /////////////////////////
  // Pointer member access
  /////////////////////////

   public unsafe nint InternalPointer
   {
      get 
      {
         // Exposes the read pointer, which read-only wrappers also carry.
         nint pointer = new IntPtr( m_cptr );
         return pointer;
      }
   }

   /// <summary>
   /// Returns null for a zero pointer. isConst gives a read-only wrapper that ignores doDelete and
   /// never frees; otherwise the wrapper is writable and frees on dispose when doDelete is true.
   /// </summary>
   public static unsafe ArrayOnMeshPart WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
   {
    if( ptr == IntPtr.Zero )
      return null;
    if( isConst )
      return new ArrayOnMeshPart((MeshPartNative*)ptr.ToPointer(), owner);
    return new ArrayOnMeshPart((MeshPartNative*)ptr.ToPointer(), doDelete, owner);
    
   }

   /// <summary>
   /// Behaves like the four-argument overload, with no owner kept.
   /// </summary>
   public static unsafe ArrayOnMeshPart WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
   {
    if( ptr == IntPtr.Zero )
      return null;
    if( isConst )
      return new ArrayOnMeshPart((MeshPartNative*)ptr.ToPointer(), null);
    return new ArrayOnMeshPart((MeshPartNative*)ptr.ToPointer(), doDelete, null);
    
   }

   //////////////////////////
   // ArrayOnMeshPart members
   
   public unsafe int m_count
   {
    get
    {
          var ptr = (ON_ArrayOnMeshPart*)m_cptr;
          return ptr->m_count;
    }
   }
   public unsafe int m_capacity
   {
    get
    {
          var ptr = (ON_ArrayOnMeshPart*)m_cptr;
          return ptr->m_capacity;
    }
   }


   //////////////////////
   // ArrayOnMeshPart functions
  
   public unsafe void EmergencyDestroy()
   {
    // Drops the buffer reference without freeing it, leaving an empty array.
    var pThis = (ON_ArrayOnMeshPart*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshPart", "EmergencyDestroy");
    pThis->m_count=0;
    pThis->m_capacity=0;
    pThis->vector=null;
   }

   public unsafe int Count()
   {
    var pThis = (ON_ArrayOnMeshPart*)m_cptr;
    return pThis->m_count;
   }

   public unsafe int Capacity()
   {
    var pThis = (ON_ArrayOnMeshPart*)m_cptr;
    return pThis->m_capacity;
   }

   public unsafe uint SizeOfArray()
   {
    var pThis = (ON_ArrayOnMeshPart*)m_cptr;
    // 24 bytes per slot: a capacity of 4 reports 96.
    return (uint)(pThis->m_capacity*24);
   }

   public unsafe void Reverse()
   {
    var pThis = (ON_ArrayOnMeshPart*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshPart", "Reverse");
    oARRAYONMESHPART_REVERSE(pThis);
   }

   public unsafe void Reserve(int capacity)
   {
    var pThis = (ON_ArrayOnMeshPart*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshPart", "Reserve");
    // Only grows; a request at or below the current capacity is ignored.
    if( pThis->m_capacity < capacity )
      oARRAYONMESHPART_RESERVETRIMTO(pThis, capacity);
   }

   public unsafe void Shrink()
   {
    var pThis = (ON_ArrayOnMeshPart*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshPart", "Shrink");
    // Trims capacity down to the count in use.
    oARRAYONMESHPART_RESERVETRIMTO(pThis, pThis->m_count);
   }

   public unsafe void SetCount(int count)
   {
    var pThis = (ON_ArrayOnMeshPart*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshPart", "SetCount");
    // An out-of-range count is ignored silently, and a larger count only exposes slots already
    // allocated.
    if( (count >= 0) && (count <= pThis->m_capacity) )
     pThis->m_count = count;
   }

   public unsafe void SetCapacity(int capacity)
   {
    var pThis = (ON_ArrayOnMeshPart*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshPart", "SetCapacity");
    // Passes the value through unchecked, so it can also shrink the array.
    oARRAYONMESHPART_RESERVETRIMTO(pThis, capacity);
   }

#endregion PInvoke functions


#region C# native wrapper

  //////////////////////
  // IOnMeshPart indexer
  unsafe IOnMeshPart IArrayOnMeshPart.this[int index]
  {
   get
   {
    // Reachable only through IArrayOnMeshPart; it reads via m_cptr, so read-only wrappers work,
    // and index 1 addresses vector + 24.
    var pThis = (ON_ArrayOnMeshPart*)m_cptr;
    ON_MeshPart* elem;
    if( (index>=0) && (index<pThis->m_count)
        && (null!=(elem = (ON_MeshPart*)(pThis->vector + index*24))) )
      return new OnMeshPart(elem, this);
    return null;
   }
  }

  ////////////////////////
  // IOnMeshPart iFirst()
  internal virtual unsafe IOnMeshPart iFirst()
  {
    var pThis = (ON_ArrayOnMeshPart*)m_cptr;
    ON_MeshPart* elem;
    // An empty array or a null buffer yields null.
    if( (pThis->m_count>0)
         && (null!=(elem = (ON_MeshPart*)pThis->vector)) )
     return new OnMeshPart(elem, this);
    return null;
  }
  ////////////////////////
  // IOnMeshPart IArrayOnMeshPart.First()
  IOnMeshPart IArrayOnMeshPart.First()
  {
    return this.iFirst();
  }

  ////////////////////////
  // IOnMeshPart iLast()
  internal virtual unsafe IOnMeshPart iLast()
  {
    var pThis = (ON_ArrayOnMeshPart*)m_cptr;
    ON_MeshPart* elem;
    int count = pThis->m_count;
    // With 2 parts the last one is at vector + 48 - 24 = vector + 24.
    if( (count>0)
      && (null!=(elem = (ON_MeshPart*)(pThis->vector + count*24 - 24))) )
     return new OnMeshPart(elem, this);
    return null;
  }
  ////////////////////////
  // IOnMeshPart IArrayOnMeshPart.Last()
  IOnMeshPart IArrayOnMeshPart.Last()
  {
    return this.iLast();
  }

  //////////////////////
  // OnMeshPart indexer
  public unsafe OnMeshPart this[int index]
  {
   get
   {
    // Unlike the interface indexer, this requires m_ptr and throws on read-only wrappers; an
    // out-of-range index returns null.
    var pThis = (ON_ArrayOnMeshPart*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshPart", "property_get");
    ON_MeshPart* elem;
    if( (index>=0) && (index<pThis->m_count)
        && (null!=(elem = (ON_MeshPart*)(pThis->vector + index*24))) )
      return new OnMeshPart(elem, false, this);
    return null;
   }
  }
  ////////////////////////
  // OnMeshPart Fist()
  public unsafe OnMeshPart First()
  {
    // Needs the writable pointer; an empty array returns null.
    var pThis = (ON_ArrayOnMeshPart*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshPart", "First");
    ON_MeshPart* elem;
    if( (pThis->m_count>0)
         && (null!=(elem = (ON_MeshPart*)pThis->vector)) )
     return new OnMeshPart(elem, false, this);
    return null;
  }

  ////////////////////////
  // OnMeshPart Last()
  public unsafe OnMeshPart Last()
  {
    var pThis = (ON_ArrayOnMeshPart*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshPart", "Last");
    ON_MeshPart* elem;
    int count = pThis->m_count;
    if( (count>0)
      && (null!=(elem = (ON_MeshPart*)(pThis->vector + count*24 - 24))) )
     return new OnMeshPart(elem, false, this);
    return null;
  }


  ////////////////////////
  // void Append(IOnMeshPart)
  public unsafe void Append(IOnMeshPart val)
  {
    ON_ArrayOnMeshPart* pThis = (ON_ArrayOnMeshPart*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshPart", "Append");
    // The cast accepts only the concrete OnMeshPart, and the native routine receives that part's
    // ConstNativePointer.
    OnMeshPart elem = (OnMeshPart)val;
    oARRAYONMESHPART_APPEND(pThis, elem.ConstNativePointer);
  }

  ////////////////////////
  // void Insert(int,IOnMeshPart)
  public unsafe void Insert(int index, IOnMeshPart val)
  {
    ON_ArrayOnMeshPart* pThis = (ON_ArrayOnMeshPart*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshPart", "Insert");
    OnMeshPart elem = (OnMeshPart)val;
    // The index is passed to the native insert unchecked.
    oARRAYONMESHPART_INSERT(pThis, index, elem.ConstNativePointer);
  }

  /////////////////////////////
  // System.Collections.IEnumerator GetEnumerator()
  public virtual System.Collections.IEnumerator GetEnumerator()
  {
   return new ArrayOnMeshPartEnumerator(this);
  }

#endregion C# native wrapper


#region class data members

#pragma warning disable 0169
  /// <summary>
  /// Writable pointer; it is null on read-only wrappers, and edits check it first.
  /// </summary>
  internal unsafe MeshPartNative* m_ptr;
  /// <summary>
  /// Read pointer behind the m_cptr-based getters.
  /// </summary>
  internal unsafe MeshPartNative* m_cptr;
  /// <summary>
  /// Keeps the owner of the native memory referenced while this wrapper lives.
  /// </summary>
  internal object m_pOwnerObject;
  /// <summary>
  /// When true, disposal destroys and deletes the native array.
  /// </summary>
  internal Boolean m_bDoDelete;
#pragma warning restore 0169
#endregion class data members


#region constructors and destructor

  //////////////////////
  // Default constructor
  protected unsafe ArrayOnMeshPart(ValueType s) // called from derived clasess!!!
  {
    // A derived class starts detached and attaches a pointer later.
    m_ptr = null;
    m_cptr = null;
  }


  ///////////////////////////
  // Construction from native
  internal unsafe ArrayOnMeshPart(MeshPartNative* ptr, object owner)
  {
   // Read-only form: edits throw, and disposal never frees.
   m_cptr = ptr;
   m_ptr = null;
   m_bDoDelete = false;
   m_pOwnerObject = owner;
  }

  ///////////////////////////////////////
  // Construction from native with delete
  internal unsafe ArrayOnMeshPart(MeshPartNative* ptr, [MarshalAs(UnmanagedType.U1)] Boolean handleDelete)
  {
   // Writable form without an owner; both pointers address the same array.
   m_bDoDelete = handleDelete;
   m_ptr = ptr;
   m_cptr = m_ptr;
   m_pOwnerObject = null;
  }

  ///////////////////////////////////////////////////////////////////
  // Construction from native with delete and may hold the owner object
  internal unsafe ArrayOnMeshPart(MeshPartNative* ptr, [MarshalAs(UnmanagedType.U1)] Boolean handleDelete, object owner)
  {
   m_bDoDelete = handleDelete;
   m_ptr = ptr;
   m_cptr = m_ptr;
   m_pOwnerObject = owner;
  }

  ////////////////////////
  // Release ownership
  internal virtual void ReleaseOwnership()
  {
    // Disposal stops freeing the array, while the pointers stay valid.
    m_bDoDelete = false;
  }


  ///////////////////////////////////
  // Set pointers
  internal unsafe void SetPointers(MeshPartNative* cptr, MeshPartNative* ptr)
  {
    // Sets both pointers with no ownership change; a null ptr makes the wrapper read-only.
    m_cptr = cptr;
    m_ptr = ptr;
  }

  /////////////////////
  // Set DoDelete Flag
  protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
  {
   m_bDoDelete = on;
  }
  

  /////////////////////////////////////////
  // Set pointers, isConstOnly when in doubt
  [return: MarshalAs(UnmanagedType.U1)] protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
  {
   // Attaches only when no pointer is set and ptr is non-zero; bConstOnly sets the read pointer
   // alone.
   if( m_cptr==null && m_ptr==null && ptr!=IntPtr.Zero )
   {
    m_cptr = (MeshPartNative*)ptr.ToPointer();
    if( !bConstOnly )
     m_ptr = (MeshPartNative*)ptr.ToPointer();
    return true;
   }
   return false;
  }

  /////////////////////////////////////////
  // Set ownership, owner object parameter
  protected void SetOwnerReference( object owner )
  {
    m_pOwnerObject = owner;
  }
#endregion constructors and destructor

  private void DisposeManagedResources()
  {
    DisposeUnmanagedResources();
    GC.SuppressFinalize(this);
  }

  private unsafe void DisposeUnmanagedResources()
  {
    // Frees only when writable, owning and not in shutdown, destroying the contents before
    // deleting; the pointers are cleared in every case, so repeated calls are harmless.
    MeshPartNative* ptr = m_ptr;
    if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
    {
      Module1.ON_SimpleArray_Destroy(ptr);
      Module1.delete(ptr);
    }
    m_bDoDelete = false;
    m_ptr = null;
    m_cptr = null;
  }

  protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool dummy)
  {
   // True runs the managed cleanup, which also runs the unmanaged one; false runs the unmanaged one alone.
   if( dummy )
    DisposeManagedResources();
   else
    DisposeUnmanagedResources();
  }

  public void Dispose()
  {
    Dispose(true);
    GC.SuppressFinalize(this);
  }
 }
}
