/*
 * Wraps a native array of mesh faces, each a 16-byte block of four int vertex indices, so managed
 * code can read and edit it in place. Each member casts one of two native pointers to the
 * ON_ArrayOnMeshFace layout. m_cptr serves reads, while m_ptr is null on read-only wrappers and
 * every edit throws ConstException without it. Capacity changes, reversing, appending and
 * inserting go through the oARRAYONMESHFACE_* routines, while counts, face views and vertex
 * indices are read or written directly at vector + index*16. The constructors and
 * WrapNativePointer decide which pointers are set and whether disposal frees the native array.
 */
using MIROZO.OpenNURBS.ValueTypes;
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using NurbsArrayEnumerators;

namespace MIROZO.OpenNURBS
{
 /// <summary>
 /// PInvoke wrapper class for ON_ArrayOnMeshFace
 /// </summary>
 public partial class ArrayOnMeshFace : Object, IArrayOnMeshFace, IDisposable
 {
#pragma warning disable 0169

  /// <summary>
  /// Mirrors the native array's memory layout field by field in declaration order, so a native
  /// pointer cast to this struct reads m_count and m_capacity at the native offsets.
  /// </summary>
  [StructLayout(LayoutKind.Sequential)] internal unsafe struct ON_ArrayOnMeshFace
  {
   /// <summary>
   /// Occupies the native object's leading slot; nothing here reads it, but removing it would shift
   /// every later field.
   /// </summary>
   public int vptr_ON_ArrayOnMeshFace;
   public int vector_h;
   /// <summary>
   /// The buffer address is kept as an int handle, and this property converts it to and from a byte
   /// pointer through Handles.
   /// </summary>
   public byte* vector { get => Handles.Ptr<byte>(vector_h); set => vector_h = Handles.Of(value); }
   /// <summary>
   /// Number of faces in use; valid indices run from 0 to m_count - 1.
   /// </summary>
   public int m_count;
   /// <summary>
   /// Number of 16-byte slots allocated; SetCount refuses any count above it.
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
         // Exposes the read pointer, so a read-only wrapper still reports a non-zero address.
         nint pointer = new IntPtr( m_cptr );
         return pointer;
      }
   }

   /// <summary>
   /// Returns null for a zero pointer. With isConst it builds a read-only wrapper that never frees
   /// the array and ignores doDelete; otherwise it builds a writable one that frees on dispose only
   /// when doDelete is true. Storing owner keeps the holder of the native memory reachable while
   /// this wrapper lives.
   /// </summary>
   public static unsafe ArrayOnMeshFace WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
   {
    if( ptr == IntPtr.Zero )
      return null;
    if( isConst )
      return new ArrayOnMeshFace((MeshFaceNative*)ptr.ToPointer(), owner);
    return new ArrayOnMeshFace((MeshFaceNative*)ptr.ToPointer(), doDelete, owner);
    
   }

   /// <summary>
   /// Behaves like the four-argument overload, with no owner reference kept.
   /// </summary>
   public static unsafe ArrayOnMeshFace WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
   {
    if( ptr == IntPtr.Zero )
      return null;
    if( isConst )
      return new ArrayOnMeshFace((MeshFaceNative*)ptr.ToPointer(), null);
    return new ArrayOnMeshFace((MeshFaceNative*)ptr.ToPointer(), doDelete, null);
    
   }

   //////////////////////////
   // ArrayOnMeshFace members
   
   public unsafe int m_count
   {
    get
    {
          var ptr = (ON_ArrayOnMeshFace*)m_cptr;
          return ptr->m_count;
    }
   }
   public unsafe int m_capacity
   {
    get
    {
          var ptr = (ON_ArrayOnMeshFace*)m_cptr;
          return ptr->m_capacity;
    }
   }


   //////////////////////
   // ArrayOnMeshFace functions
  
   public unsafe void EmergencyDestroy()
   {
    // Forgets the buffer without freeing it: zeroing count, capacity and the vector handle leaves
    // an empty array that no longer refers to the old storage.
    var pThis = (ON_ArrayOnMeshFace*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshFace", "EmergencyDestroy");
    pThis->m_count=0;
    pThis->m_capacity=0;
    pThis->vector=null;
   }

   public unsafe int Count()
   {
    var pThis = (ON_ArrayOnMeshFace*)m_cptr;
    return pThis->m_count;
   }

   public unsafe int Capacity()
   {
    var pThis = (ON_ArrayOnMeshFace*)m_cptr;
    return pThis->m_capacity;
   }

   public unsafe uint SizeOfArray()
   {
    var pThis = (ON_ArrayOnMeshFace*)m_cptr;
    // Bytes covered by allocated slots at 16 per face: a capacity of 10 gives 160. The multiply
    // happens in int before the unsigned cast.
    return (uint)(pThis->m_capacity*16);
   }

   public unsafe void Reverse()
   {
    var pThis = (ON_ArrayOnMeshFace*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshFace", "Reverse");
    oARRAYONMESHFACE_REVERSE(pThis);
   }

   public unsafe void Reserve(int capacity)
   {
    var pThis = (ON_ArrayOnMeshFace*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshFace", "Reserve");
    // Only grows: a request at or below the current capacity does nothing, so Reserve(5) on a
    // capacity-8 array leaves it at 8.
    if( pThis->m_capacity < capacity )
      oARRAYONMESHFACE_RESERVETRIMTO(pThis, capacity);
   }

   public unsafe void Shrink()
   {
    var pThis = (ON_ArrayOnMeshFace*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshFace", "Shrink");
    // Trims capacity down to the number of faces in use.
    oARRAYONMESHFACE_RESERVETRIMTO(pThis, pThis->m_count);
   }

   public unsafe void SetCount(int count)
   {
    var pThis = (ON_ArrayOnMeshFace*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshFace", "SetCount");
    // An out-of-range count is ignored without an exception. A larger count exposes slots that are
    // already allocated and never allocates.
    if( (count >= 0) && (count <= pThis->m_capacity) )
     pThis->m_count = count;
   }

   public unsafe void SetCapacity(int capacity)
   {
    var pThis = (ON_ArrayOnMeshFace*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshFace", "SetCapacity");
    // Unlike Reserve, this passes the value through unchecked, so it can shrink the array as well
    // as grow it.
    oARRAYONMESHFACE_RESERVETRIMTO(pThis, capacity);
   }

#endregion PInvoke functions


#region C# native wrapper

  //////////////////////
  // IOnMeshFace indexer
  internal unsafe IOnMeshFace get_iDefault(int index)
  {
   {
    // Reads through m_cptr, so this works on read-only wrappers; each face view gets this array as
    // its owner.
    var pThis = (ON_ArrayOnMeshFace*)m_cptr;
    ON_MeshFace* elem;
    // The null test only catches a null buffer; index 2 addresses vector + 32.
    if( (index>=0) && (index<pThis->m_count)
        && (null!=(elem = (ON_MeshFace*)(pThis->vector + index*16))) )
      return new OnMeshFace(elem, this);
    return null;
   }
  }

  ////////////////////////
  // IOnMeshFace iFirst()
  internal virtual unsafe IOnMeshFace iFirst()
  {
    var pThis = (ON_ArrayOnMeshFace*)m_cptr;
    ON_MeshFace* elem;
    if( (pThis->m_count>0)
         && (null!=(elem = (ON_MeshFace*)pThis->vector)) )
     return new OnMeshFace(elem, this);
    return null;
  }
  ////////////////////////
  // IOnMeshFace IArrayOnMeshFace.First()
  IOnMeshFace IArrayOnMeshFace.First()
  {
    return this.iFirst();
  }

  ////////////////////////
  // IOnMeshFace iLast()
  internal virtual unsafe IOnMeshFace iLast()
  {
    var pThis = (ON_ArrayOnMeshFace*)m_cptr;
    ON_MeshFace* elem;
    // The last face starts one stride before the end: with 3 faces that is vector + 48 - 16 =
    // vector + 32.
    int count = pThis->m_count;
    if( (count>0)
      && (null!=(elem = (ON_MeshFace*)(pThis->vector + count*16 - 16))) )
     return new OnMeshFace(elem, this);
    return null;
  }
  ////////////////////////
  // IOnMeshFace IArrayOnMeshFace.iLast()
  IOnMeshFace IArrayOnMeshFace.Last()
  {
    return this.iLast();
  }

  /// <summary>
  /// Face index as a read-only view tied to this array, or null when out of range.
  /// </summary>
  public unsafe IOnMeshFace Get(int index)
  {
    var pThis = (ON_ArrayOnMeshFace*)m_cptr;
    if( (index>=0) && (index<pThis->m_count) )
      return new OnMeshFace((ON_MeshFace*)(pThis->vector + index*16), this);
    return null;
  }

  //////////////////////
  // OnMeshFace item getter
  public unsafe OnMeshFace get_Item(int index)
  {
    // Requires m_ptr, so on a read-only wrapper this throws ConstException even for an in-range
    // index; an out-of-range index returns null.
    var pThis = (ON_ArrayOnMeshFace*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshFace", "property_get");
    ON_MeshFace* elem;
    if( (index>=0) && (index<pThis->m_count)
        && (null!=(elem = (ON_MeshFace*)(pThis->vector + index*16))) )
      return new OnMeshFace(elem, false, this);
    return null;
  }
  ////////////////////////
  // OnMeshFace Fist()
  public unsafe OnMeshFace First()
  {
    // Needs the writable pointer, like get_Item; an empty array returns null.
    var pThis = (ON_ArrayOnMeshFace*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshFace", "First");
    ON_MeshFace* elem;
    if( (pThis->m_count>0)
         && (null!=(elem = (ON_MeshFace*)pThis->vector)) )
     return new OnMeshFace(elem, false, this);
    return null;
  }

  ////////////////////////
  // OnMeshFace Last()
  public unsafe OnMeshFace Last()
  {
    var pThis = (ON_ArrayOnMeshFace*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshFace", "Last");
    ON_MeshFace* elem;
    int count = pThis->m_count;
    if( (count>0)
      && (null!=(elem = (ON_MeshFace*)(pThis->vector + count*16 - 16))) )
     return new OnMeshFace(elem, false, this);
    return null;
  }


/// <summary>
/// The native routine appends one slot and returns its address, and the four indices are then
/// written straight into it in face order.
/// </summary>
unsafe public void Append(MeshFace face)
{
  ON_MeshFace *elem;
  var pThis = (ON_ArrayOnMeshFace*)m_ptr;
  if( pThis == null )
    throw new ConstException("ArrayOnMeshFace", "AppendQuad");
  elem = oARRAYONMESHFACE_ADDNEW(pThis);
  ((int*)elem)[0] = face[0];
  ((int*)elem)[1] = face[1];
  ((int*)elem)[2] = face[2];
  ((int*)elem)[3] = face[3];
}


  ////////////////////////
  // void Append(IOnMeshFace)
  public unsafe void Append(IOnMeshFace val)
  {
    ON_ArrayOnMeshFace* pThis = (ON_ArrayOnMeshFace*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshFace", "Append");
    // The cast accepts only the concrete OnMeshFace, so any other IOnMeshFace implementation
    // throws InvalidCastException. The native routine receives the face's m_cptr, so a read-only
    // face can be appended.
    OnMeshFace elem = (OnMeshFace)val;
    oARRAYONMESHFACE_APPEND(pThis, elem.m_cptr);
  }

  ////////////////////////
  // void Insert(int,IOnMeshFace)
  public unsafe void Insert(int index, IOnMeshFace val)
  {
    ON_ArrayOnMeshFace* pThis = (ON_ArrayOnMeshFace*)m_ptr;
    if( pThis == null )
     throw new ConstException("ArrayOnMeshFace", "Insert");
    OnMeshFace elem = (OnMeshFace)val;
    // The index goes to the native insert unchecked, and the cast rule of Append applies here too.
    oARRAYONMESHFACE_INSERT(pThis, index, elem.m_cptr);
  }

  /////////////////////////////
  // System.Collections.IEnumerator GetEnumerator()
  public virtual System.Collections.IEnumerator GetEnumerator()
  {
   return new ArrayOnMeshFaceEnumerator(this);
  }

#endregion C# native wrapper

 /// <summary>
 /// Stores a triangle as a face whose fourth index repeats the third: AppendTriangle(4, 7, 9)
 /// writes 4, 7, 9, 9.
 /// </summary>
 unsafe public void AppendTriangle(int vertex0, int vertex1, int vertex2)
 {
     ON_MeshFace *elem;
     ON_ArrayOnMeshFace* pThis = (ON_ArrayOnMeshFace*)m_ptr;
     if( pThis == null )
         throw new ConstException("ArrayOnMeshFace", "AppendTriangle");
     elem = oARRAYONMESHFACE_ADDNEW(pThis);
     ((int*)elem)[0] = vertex0;
     ((int*)elem)[1] = vertex1;
     ((int*)elem)[2] = ((int*)elem)[3] = vertex2;
 }

 /// <summary>
 /// Writes the four indices, in the given order, into a newly added slot.
 /// </summary>
 unsafe public void AppendQuad(int vertex0, int vertex1, int vertex2, int vertex3)
 {
     ON_MeshFace *elem;
     ON_ArrayOnMeshFace* pThis = (ON_ArrayOnMeshFace*)m_ptr;
     if( pThis == null )
         throw new ConstException("ArrayOnMeshFace", "AppendQuad");
     elem = oARRAYONMESHFACE_ADDNEW(pThis);
     ((int*)elem)[0] = vertex0;
     ((int*)elem)[1] = vertex1;
     ((int*)elem)[2] = vertex2;
     ((int*)elem)[3] = vertex3;
 }

 [return: MarshalAs(UnmanagedType.U1)]
 unsafe public bool TryFastGet(int index, out int v0, out int v1, out int v2, out int v3)
 {
     // Reads through m_cptr, so this works on read-only wrappers, and it copies indices from the
     // buffer without allocating a face object.
     ON_ArrayOnMeshFace *pThis = (ON_ArrayOnMeshFace*)m_cptr;
     ON_MeshFace *mf;
     if ((index < 0) || (pThis->m_count <= index) || (null == (mf = (ON_MeshFace*)(pThis->vector + index * 16))))
     {
         // On failure all four outputs are zeroed, so callers always get defined values; both
         // index -1 and index == count land here.
         v0 = v1 = v2 = v3 = 0;
         return false;
     }
     v0 = ((int*)mf)[0];
     v1 = ((int*)mf)[1];
     v2 = ((int*)mf)[2];
     v3 = ((int*)mf)[3];
     return true;
 }

 /// <summary>
 /// IndexerName makes the compiled indexer appear as ValueAt to other .NET languages.
 /// </summary>
 [System.Runtime.CompilerServices.IndexerName("ValueAt")]
 unsafe public MeshFace this[int index]
 {
     get
     {
         // Unlike Get, an out-of-range index throws IndexOutOfRangeException instead of returning
         // null.
         var pThis = (ON_ArrayOnMeshFace*)m_cptr;
         ON_MeshFace* pElem;
         if ((index >= 0) && (index < pThis->m_count) && (null != (pElem = (ON_MeshFace*)(pThis->vector + index * 16))))
             return new MeshFace(pElem);
         throw new IndexOutOfRangeException();
     }
     set
     {
         // Setting needs m_ptr. The four indices overwrite the slot in place without a native
         // call, so count and capacity are unchanged.
         var pThis = (ON_ArrayOnMeshFace*)m_ptr;
         if (pThis == null)
             throw new ConstException("ArrayOnMeshFace", "property_ValueAt");
         ON_MeshFace* pElem;
         if ((index >= 0) && (index < pThis->m_count) && (null != (pElem = (ON_MeshFace*)(pThis->vector + index * 16))))
         {
             ((int*)pElem)[0] = value[0];
             ((int*)pElem)[1] = value[1];
             ((int*)pElem)[2] = value[2];
             ((int*)pElem)[3] = value[3];
         }
         else
             throw new IndexOutOfRangeException();
     }
 }

#region class data members
#pragma warning disable 0169
  /// <summary>
  /// Writable native pointer; it is null on read-only wrappers, and each mutating member checks it
  /// first.
  /// </summary>
  internal unsafe MeshFaceNative* m_ptr;
  /// <summary>
  /// Read pointer used by the read-only members; it is set whenever m_ptr is, and on its own for
  /// read-only wrappers.
  /// </summary>
  internal unsafe MeshFaceNative* m_cptr;
  /// <summary>
  /// Keeps the object that holds the native memory referenced for as long as this wrapper is.
  /// </summary>
  internal object m_pOwnerObject;
  /// <summary>
  /// When true, disposal destroys the array contents and deletes the native object.
  /// </summary>
  internal Boolean m_bDoDelete;
#pragma warning restore 0169
#endregion class data members


#region constructors and destructor

  //////////////////////
  // Default constructor
  protected unsafe ArrayOnMeshFace(ValueType s) // called from derived clasess!!!
  {
    // A derived class starts with no native pointers and can attach one later through
    // SetNativePointers or SetPointers.
    m_ptr = null;
    m_cptr = null;
  }


  ///////////////////////////
  // Construction from native
  internal unsafe ArrayOnMeshFace(MeshFaceNative* ptr, object owner)
  {
   // Read-only form: m_ptr stays null so every edit throws, and the wrapper never frees the array.
   m_cptr = ptr;
   m_ptr = null;
   m_bDoDelete = false;
   m_pOwnerObject = owner;
  }

  ///////////////////////////////////////
  // Construction from native with delete
  internal unsafe ArrayOnMeshFace(MeshFaceNative* ptr, [MarshalAs(UnmanagedType.U1)] Boolean handleDelete)
  {
   // Writable form with no owner; both pointers address the same native array.
   m_bDoDelete = handleDelete;
   m_ptr = ptr;
   m_cptr = m_ptr;
   m_pOwnerObject = null;
  }

  ///////////////////////////////////////////////////////////////////
  // Construction from native with delete and may hold the owner object
  internal unsafe ArrayOnMeshFace(MeshFaceNative* ptr, [MarshalAs(UnmanagedType.U1)] Boolean handleDelete, object owner)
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
    // After this call disposal no longer frees the array, but both pointers stay usable.
    m_bDoDelete = false;
  }


  ///////////////////////////////////
  // Set pointers
  internal unsafe void SetPointers(MeshFaceNative* cptr, MeshFaceNative* ptr)
  {
    // Sets both pointers independently and leaves ownership unchanged; passing null as ptr makes
    // the wrapper read-only.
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
   // Attaches at most once: it returns false if either pointer is already set or ptr is zero. With
   // bConstOnly only the read pointer is set.
   if( m_cptr==null && m_ptr==null && ptr!=IntPtr.Zero )
   {
    m_cptr = (MeshFaceNative*)ptr.ToPointer();
    if( !bConstOnly )
     m_ptr = (MeshFaceNative*)ptr.ToPointer();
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
 
  #region class methods: dispose destructior and finalize

  private void DisposeManagedResources()
  {
    DisposeUnmanagedResources();
    GC.SuppressFinalize(this);
  }

  private unsafe void DisposeUnmanagedResources()
  {
    // Frees only a writable, owning wrapper, and skips the native calls while Module1.g_InShutDown
    // is set; the contents are destroyed before the object is deleted. Flag and pointers are
    // cleared in every case, so a second call frees nothing.
    MeshFaceNative* ptr = m_ptr;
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
  #endregion class methods: dispose destructior and finalize
 }
}
