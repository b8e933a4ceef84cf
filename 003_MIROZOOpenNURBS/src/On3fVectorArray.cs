/*
 * Wraps a native float-vector array so managed code can transform it, swap its coordinates and
 * read its bounding box. The native pointer is shared with the ArrayOn3fVector base. Each instance
 * holds two views of the same native object: m_cptr for reading and m_ptr for writing. For
 * read-only wrappers m_ptr stays null, so the mutating methods throw ConstException. Constructors
 * and SetPointers pass the same address into the base-class fields so both layers refer to one
 * array, and disposal clears this class's views before calling the base Dispose.
 */
using System;
using System.Reflection;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    [DefaultMember("Item")]
    public partial class On3fVectorArray : ArrayOn3fVector, IOn3fVectorArray
    {
        /// <summary>
        /// Writable view. It is null for a read-only wrapper, and that null is how Transform and
        /// SwapCoordinates detect const access.
        /// </summary>
        internal unsafe ON_3fVectorArray* m_ptr;
        /// <summary>
        /// Readable view, set by every constructor. Non-mutating calls such as GetBBox read through
        /// it.
        /// </summary>
        internal unsafe ON_3fVectorArray* m_cptr;

        /// <summary>
        /// Read-only wrapper: only m_cptr is set, so the mutating methods throw ConstException. The
        /// owner reference is handed to the base constructor.
        /// </summary>
        internal unsafe On3fVectorArray(ON_3fVectorArray* ptr, object owner) : base((NativeVector3fArray*)ptr, owner)
        {
          m_cptr = ptr;
          m_ptr = null;
        }

        /// <summary>
        /// Writable wrapper: both views share ptr. handleDelete and owner are forwarded unchanged
        /// to the base constructor.
        /// </summary>
        internal unsafe On3fVectorArray(ON_3fVectorArray* ptr, bool handleDelete, object owner) : base((NativeVector3fArray*)ptr, handleDelete, owner)
        {
          m_ptr = ptr;
          m_cptr = ptr;
        }
        /// <summary>
        /// Hides the base SetPointers and writes the same two addresses into this class's typed
        /// fields and into the base fields, keeping the two layers in step. Passing null for ptr
        /// turns the wrapper read-only.
        /// </summary>
        internal unsafe new void SetPointers(ON_3fVectorArray* cptr, ON_3fVectorArray* ptr)
        {
            this.m_cptr = cptr;
            this.m_ptr = ptr;
            base.m_cptr = (NativeVector3fArray*)cptr;
            base.m_ptr = (NativeVector3fArray*)ptr;
        }

        /// <summary>
        /// Attaches a pointer only once: it succeeds only when ptr is nonzero and neither view is
        /// set yet, and otherwise returns false with nothing changed. With bConstOnly true, m_ptr
        /// stays null. The base is then given the same pointer so its fields match this class's
        /// fields.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe protected new bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
        {
            if ((ptr != System.IntPtr.Zero) && m_cptr == null && m_ptr == null)
            {
                this.m_cptr = (ON_3fVectorArray*)ptr.ToPointer();
                if (!bConstOnly)
                {
                    this.m_ptr = (ON_3fVectorArray*)ptr.ToPointer();
                }
                base.SetNativePointers(ptr, bConstOnly);
                return true;
            }
            return false;
        }
        /// <summary>
        /// Returns null for a zero pointer. isConst selects the read-only constructor, in which
        /// case doDelete is ignored.
        /// </summary>
        public unsafe static On3fVectorArray WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
        {
            if (ptr == System.IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
            {
                return new On3fVectorArray((ON_3fVectorArray*)ptr.ToPointer(), owner);
            }
            return new On3fVectorArray((ON_3fVectorArray*)ptr.ToPointer(), doDelete, owner);
        }

        /// <summary>
        /// Same as the overload above, but with no owner object attached.
        /// </summary>
        public unsafe static On3fVectorArray WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
        {
            if (ptr == System.IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
            {
                return new On3fVectorArray((ON_3fVectorArray*)ptr.ToPointer(), null);
            }
            return new On3fVectorArray((ON_3fVectorArray*)ptr.ToPointer(), doDelete, null);
        }

        unsafe private void ClearPointers()
        {
            this.m_ptr = (ON_3fVectorArray *) 0;
            this.m_cptr = (ON_3fVectorArray *) 0;
        }
        /// <summary>
        /// Requires the writable view. The argument is cast to OnXform, so any other IOnXform
        /// implementation throws InvalidCastException. Only the transform's readable pointer is
        /// passed on.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe public bool Transform(IOnXform xform)
        {
            ON_3fVectorArray *nativeArray = this.m_ptr;
            if (nativeArray == null)
            {
                throw new ConstException("On3fVectorArray", "Transform");
            }
            ON_Xform *nativeXform = ((OnXform) xform).m_cptr;
            return Module1.ON_3fVectorArray_Transform(nativeArray, nativeXform);
        }

        /// <summary>
        /// Requires the writable view. Both indices go straight to the native call, with no range
        /// check on this side.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe public bool SwapCoordinates(int firstIndex, int secondIndex)
        {
            ON_3fVectorArray *nativeArray = this.m_ptr;
            if (nativeArray == null)
            {
                throw new ConstException("On3fVectorArray", "SwapCoordinates");
            }
            return Module1.ON_3fVectorArray_SwapCoordinates(nativeArray, firstIndex, secondIndex);
        }


        /// <summary>
        /// On explicit disposal this class's views are cleared first, and base.Dispose(true) sits
        /// in finally so it still runs if clearing throws. On the finalizer path only the base is
        /// called.
        /// </summary>
        unsafe protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {

            if (disposing)
            {
                try
                {
                    this.ClearPointers();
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

      /// <summary>
      /// Reads through m_cptr, so it also works on read-only wrappers.
      /// </summary>
      public unsafe bool GetBBox(float[] boxmin, float[] boxmax)
      {
        return Module1.ON_3fVectorArray_GetBBox(m_cptr, boxmin, boxmax);
      }

      /// <summary>
      /// bGrowBox is passed to the native call as an int flag rather than a bool.
      /// </summary>
      public unsafe bool GetBBox(float[] boxmin, float[] boxmax, int bGrowBox)
      {
        return Module1.ON_3fVectorArray_GetBBox(m_cptr, boxmin, boxmax, bGrowBox);
      }
    }

}
