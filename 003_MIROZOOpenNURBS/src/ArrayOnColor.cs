/*
 * Wraps a native color array behind two pointers: m_cptr for reads and m_ptr for changes. A
 * wrapper built as const leaves m_ptr null, so every mutating method throws ConstException, while
 * the read-only members keep working. Element access hands back OnColor wrappers built from the
 * address of an element in the native buffer, with this array passed as their owner. The native
 * memory is freed only when m_bDoDelete is set, through Dispose or FinalizeNative, which then
 * clear both pointers.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Runtime.InteropServices;
using NurbsArrayEnumerators;

namespace MIROZO.OpenNURBS
{
    public partial class ArrayOnColor : IArrayOnColor, System.IDisposable
    {
        /// <summary>
        /// Allocates a fresh native array and passes handleDelete true, so this wrapper owns it and
        /// Dispose frees it.
        /// </summary>
        public unsafe ArrayOnColor() : this((NativeColorArray*)Module1.@new(16u), true, null) { }

        /// <summary>
        /// Leaves both pointers null, which is the state SetNativePointers requires before it will
        /// attach a pointer.
        /// </summary>
        protected
        ArrayOnColor(System.ValueType s)
        {
            unsafe
            {
                this.m_ptr = null;
                this.m_cptr = null;
            }
        }

        /// <summary>
        /// Const wrapper: only m_cptr is set and m_bDoDelete is false, so writes throw and disposal
        /// never frees the array; owner is only held as a reference.
        /// </summary>
        internal unsafe ArrayOnColor(NativeColorArray* ptr, object owner)
        {
            
            this.m_cptr = ptr;
            this.m_ptr = null;
            this.m_bDoDelete = false;
            this.m_pOwnerObject = owner;
        }


        /// <summary>
        /// Sets both pointers to the same address, giving a writable wrapper; handleDelete decides
        /// whether disposal frees the native array.
        /// </summary>
        internal unsafe ArrayOnColor(NativeColorArray* ptr, [MarshalAs(UnmanagedType.U1)]bool handleDelete)
        {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = ptr;
            this.m_cptr = ptr;
            this.m_pOwnerObject = null;
        }

        internal unsafe ArrayOnColor(NativeColorArray* ptr, [MarshalAs(UnmanagedType.U1)]bool handleDelete, object owner)
        {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = ptr;
            this.m_cptr = ptr;
            this.m_pOwnerObject = owner;
        }

        /// <summary>
        /// After this call FinalizeNative skips the native free, leaving the array for whoever else
        /// holds it.
        /// </summary>
        internal virtual void ReleaseOwnership()
        {
            this.m_bDoDelete = false;
        }

        /// <summary>
        /// Overwrites both pointers with no checks and leaves m_bDoDelete unchanged.
        /// </summary>
        internal unsafe void SetPointers(NativeColorArray* cptr, NativeColorArray* ptr)
        {
            this.m_cptr = cptr;
            this.m_ptr = ptr; 
        }

        /// <summary>
        /// Write pointer; null marks a const wrapper, and every mutator checks it first.
        /// </summary>
        internal unsafe NativeColorArray* m_ptr;
        /// <summary>
        /// Read pointer, used by counts, searches and the ValueAt indexer; it is set whenever m_ptr
        /// is.
        /// </summary>
        internal unsafe NativeColorArray* m_cptr;

        /// <summary>
        /// Held so the object that owns the native memory stays referenced while this wrapper
        /// lives.
        /// </summary>
        internal object m_pOwnerObject;
        internal bool m_bDoDelete;

        protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)]bool on)
        {
            this.m_bDoDelete = on;
        }

        /// <summary>
        /// Attaches only to an empty wrapper (both pointers null) and a non-zero ptr; otherwise
        /// returns false and changes nothing. With bConstOnly true, only m_cptr is set, so the
        /// result is read-only.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)]bool bConstOnly)
        {
            if (this.m_cptr == (null) && this.m_ptr == (null) && ptr != System.IntPtr.Zero)
            {
                m_cptr = (NativeColorArray*)ptr.ToPointer();
                  
                if (bConstOnly == false)
                {
                    m_ptr = (NativeColorArray*)ptr.ToPointer();
                   
                }
                return true;
            }
            return false;
        }

        protected void SetOwnerReference(object owner)
        {
            m_pOwnerObject = owner;
        }

        /// <summary>
        /// Exposes the read pointer, so const wrappers also report their address; it is zero after
        /// disposal.
        /// </summary>
        public unsafe System.IntPtr InternalPointer
        {
            get
            {
                System.IntPtr ptr = new System.IntPtr(this.m_cptr);
                return ptr;
            }
        }

        /// <summary>
        /// A zero pointer gives null rather than an empty wrapper.
        /// </summary>
        public static unsafe ArrayOnColor WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)]bool isConst, [MarshalAs(UnmanagedType.U1)]bool doDelete, object owner)
        {
            if (ptr == System.IntPtr.Zero)
                return null;
            // A const wrapper gets neither m_ptr nor delete rights, and the doDelete
            // argument is ignored.
            if (isConst)
                return new ArrayOnColor((NativeColorArray*)ptr.ToPointer(), owner);
            return new ArrayOnColor((NativeColorArray*)ptr.ToPointer(), doDelete, owner);
        }

        /// <summary>
        /// Same as the overload above, but with no owner reference.
        /// </summary>
        public static unsafe ArrayOnColor WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)]bool isConst, [MarshalAs(UnmanagedType.U1)]bool doDelete)
        {
            if (ptr == System.IntPtr.Zero)
                return null;
            if (isConst)
                return new ArrayOnColor((NativeColorArray*)ptr.ToPointer(), null);
            return new ArrayOnColor((NativeColorArray*)ptr.ToPointer(), doDelete, null);
        }

        #region IArrayOnColor Members

        /// <summary>
        /// Read through m_cptr, so this works on const wrappers too.
        /// </summary>
        public unsafe int m_count
        {
            get
            {
                int rc = m_cptr->m_count;
                return rc;
            }
        }

        public unsafe int m_capacity
        {
            get
            {
                int rc = m_cptr->m_capacity;
                return rc;
            }
        }

        /// <summary>
        /// Clears count, capacity and the buffer pointer without freeing anything, so the buffer is
        /// dropped, not released.
        /// </summary>
        public unsafe void EmergencyDestroy()
        {
           
            NativeColorArray* ptr = 
                this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("ArrayOnColor", "EmergencyDestroy");

                
            }

            ptr->m_count = 0;
            ptr->m_capacity = 0;
            ptr->m_a = null;
        }

        public unsafe int Count()
        {
            int rc = m_cptr->m_count;
            return rc;
        }

        public unsafe int Capacity()
        {
            int rc = m_cptr->m_capacity;
            return rc;
        }

        public unsafe uint SizeOfArray()
        {
            // Capacity shifted left by two, i.e. times four: a capacity of 10 gives 40.
            uint rc = (uint)(m_cptr->m_capacity  << 2);
            return rc;
        }



        public unsafe  void Reverse()
        {
            
            NativeColorArray* ptr = 
                this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("ArrayOnColor", "Reverse");

                
            }

            ptr->Reverse();
        }
        public unsafe  void Reserve(int capacity)
        {
          
            NativeColorArray* ptr = 
                this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("ArrayOnColor", "Reserve");

                
            }

            // Only grows: with capacity 8, Reserve(5) does nothing.
            if (capacity > ptr->m_capacity)
                ptr->SetCapacity(capacity);
        }
        public unsafe  void Shrink()
        {
         
            NativeColorArray* ptr = 
                this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("ArrayOnColor", "Shrink");

                
            }

            // Sets capacity to the current count, e.g. 3 items in capacity 16 gives capacity 3.
            ptr->SetCapacity(ptr->m_count);
        }
        public unsafe  void SetCount(int count)
        {
           
            NativeColorArray* ptr = 
                this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("ArrayOnColor", "SetCount");

                
            }

            // Out-of-range values are ignored silently: with capacity 10, SetCount(12) or
            // SetCount(-1) leaves the count as it was; it never grows the array.
            if (count >= 0 && count <= ptr->m_capacity)
                ptr->m_count = count;
        }
        public unsafe  void SetCapacity(int capacity)
        {
           
            NativeColorArray* ptr = 
                this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("ArrayOnColor", "SetCapacity");

                
            }

            ptr->SetCapacity(capacity);
        }

        /// <summary>
        /// Read-only element access through m_cptr; an out-of-range index returns null rather than
        /// throwing.
        /// </summary>
        internal unsafe IOnColor get_iDefault(int index)
        {
            {
                NativeColorArray* ptr = 
                    this.m_cptr;
                ON_Color* p2 = null;
                if (index >= 0 && index < ptr->m_count)
                {
                    p2 = &ptr->m_a[index];
                }
                if( p2 == null)
                {
                    return null;
                }
                return new OnColor(p2, (object)this);
            }
        }

        /// <summary>
        /// Returns null for an empty array; otherwise an OnColor built from the address of element
        /// 0.
        /// </summary>
        internal virtual unsafe IOnColor iFirst()
        {
            NativeColorArray* ptr = 
                this.m_cptr;
            ON_Color* p2 = null;
            if (ptr->m_count >0)
            {
                p2 = ptr->m_a;
            }
            if( p2 == null)
            {
                return null;
            }
            return new OnColor(p2, (object)this);
        }

        /// <summary>
        /// The interface routes to the read-only versions, so interface callers get results even
        /// from const wrappers, where the public First throws.
        /// </summary>
        IOnColor IArrayOnColor.First()
        { return iFirst(); }

        internal virtual unsafe IOnColor iLast()
        {
            NativeColorArray* ptr = 
                this.m_cptr;
            ON_Color* p2 = null;
            // With a count of 3 this picks m_a[2]; a count of 0 yields null.
            int i = ptr->m_count;
            if (i > 0)
            {
                p2 = &ptr->m_a[i - 1];
            }
            if( p2 == null)
            {
                return null;
            }
            return new OnColor(p2, (object)this);
        }

        IOnColor IArrayOnColor.Last()
        {
            return iLast();
        }



        /// <summary>
        /// Unlike get_iDefault, this requires a writable wrapper and builds the element with the
        /// extra false argument; out-of-range indexes still give null.
        /// </summary>
        public unsafe   OnColor get_Item(int index)
        {
            NativeColorArray* ptr = 
                this.m_ptr;
            ON_Color* p2 = null;
            if (ptr == null)
            {
                throw new ConstException("ArrayOnColor", "property_get");

                
            }

            if (index >= 0 && index < ptr->m_count)
            {
                p2 = &ptr->m_a[index];
            }
            if( p2 == null)
            {
                return null;
            }
            return new OnColor(p2, false, (object)this);
        }





        /// <summary>
        /// Needs a writable wrapper; an empty array returns null.
        /// </summary>
        public unsafe    OnColor First()
        {
           
            NativeColorArray* ptr = 
                this.m_ptr;
            ON_Color* p2 = null;
            if (ptr == null)
            {
                throw new ConstException("ArrayOnColor", "First");

                
            }

            if (ptr->m_count >0)
            {
                p2 = ptr->m_a;
            }
            if( p2 == null)
            {
                return null;
            }
            return new OnColor(p2, false, (object)this);
        }


 
        /// <summary>
        /// Needs a writable wrapper; an empty array returns null.
        /// </summary>
        public unsafe    OnColor Last()
        {
           
            NativeColorArray* ptr = 
                this.m_ptr;
            ON_Color* p2 = null;
            if (ptr == null)
            {
                throw new ConstException("ArrayOnColor", "Last");

                
            }

            int i = ptr->m_count;
            if (i > 0)
            {
                p2 = &ptr->m_a[i - 1];
            }
            if( p2 == null)
            {
                return null;
            }
            return new OnColor(p2, false, (object)this);
        }



        public unsafe    void Append(IOnColor val)
        {
           
            NativeColorArray* ptr = 
                this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("ArrayOnColor", "Append");

                
            }

            // The cast means any IOnColor that is not an OnColor throws InvalidCastException; the
            // native append receives that color's read pointer.
            OnColor _val = (OnColor )val;
            ptr->Append(_val.m_cptr);
        }





        public unsafe    void Insert(int index, IOnColor val)
        {
           
            NativeColorArray* ptr = 
                this.m_ptr;
            if (ptr == null)
            {
                throw new ConstException("ArrayOnColor", "Insert");

                
            }

            OnColor _val = (OnColor )val;
            // The index is passed through unchecked, so its range rules are those of the native
            // Insert.
            ptr->Insert(index, _val.m_cptr);
        }

        #endregion

        #region IEnumerable Members

        public virtual IEnumerator GetEnumerator()
        {
           // The enumerator receives this wrapper and walks its elements.
           return new ColorArrayEnumerator(this);
        }

        #endregion

        public unsafe    int Search(IOnColor item)
        {
            // Uses m_cptr, so searching works on const wrappers; the argument must be an OnColor.
            OnColor _val = (OnColor)item;
            return m_cptr->Search(_val.m_cptr);
        }

        /// <summary>
        /// Exposed under the name ValueAt and usable on const wrappers; returns a
        /// System.Drawing.Color rather than an OnColor wrapper.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("ValueAt")]
        public Color this[int index]
        {
            get 
            {
                unsafe
                {
                    NativeColorArray* ptr = 
                    this.m_cptr;
                    ON_Color* p2 = null;
                    if (index >= 0 && index < ptr->m_count)
                    {
                        p2 = &ptr->m_a[index];
                    }
                    if (p2 != null)
                    {
                        
                        // The packed 32-bit value goes to ColorTranslator.FromWin32, which reads
                        // the low three bytes as red, green and blue.
                        uint value = p2->ToUInt32();
                        return ColorTranslator.FromWin32((int)value);
                    }
                }
                // Unlike get_Item and get_iDefault, a bad index throws IndexOutOfRangeException
                // here instead of returning null.
                throw new System.IndexOutOfRangeException();
            }
        }

        #region IDisposable Members
        /// <summary>
        /// Disposal path: frees the native array, then stops the finalizer from running again.
        /// </summary>
        private void Destroy()
        {
          FinalizeNative();
          GC.SuppressFinalize(this);
        }

        private unsafe void FinalizeNative()
        {
          NativeColorArray* ptr = m_ptr;
          // Frees only when there is a write pointer, this wrapper owns it, and the module is not
          // shutting down; the native destroy runs before the delete.
          if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
          {
            Module1.ON_SimpleArray_Destroy(ptr);
            Module1.delete(ptr);
          }
          // Clearing the flag and both pointers makes a second call a no-op.
          m_bDoDelete = false;
          m_ptr = null;
          m_cptr = null;
        }

        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {
            // Both branches reach FinalizeNative; only the disposing path also suppresses
            // finalization.
            if (disposing)
            {    Destroy();
            }
            else
            {    
                FinalizeNative();
            }
        
        }

        public void Dispose()
        {	
            this.Dispose(true);
            System.GC.SuppressFinalize(this);
        }
        #endregion

      public unsafe int BinarySearch(IOnColor item, bool compare_increasing)
      {
        // A null item is passed as a null pointer; compare_increasing is passed on to the native
        // search unchanged.
        return Module1.NativeColorArray_BinarySearch(m_cptr, item == null ? null : ((OnColor)item).m_cptr, compare_increasing);
      }
    }
}
