/*
 * Wraps a native four-float point (x, y, z, w) with the same two-pointer scheme: reads use
 * constNativePointer, and writes use m_ptr. A null m_ptr makes the wrapper read-only, and each
 * setter, compound operator and mutator then throws ConstException. Public constructors build
 * owned native points from vectors, points or four floats. Internal constructors and
 * WrapNativePointer adopt existing memory, with m_bDoDelete and an owner reference deciding who
 * frees it and what keeps it alive. Dispose frees owned memory and nulls both pointers.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public partial class On4fPoint : IOn4fPoint, IDisposable
    {

#region members

        /// <summary>
        /// Writable pointer; null means read-only.
        /// </summary>
        internal unsafe ON_4fPoint* m_ptr;
        /// <summary>
        /// Read pointer, equal to m_ptr whenever the wrapper is writable.
        /// </summary>
        internal unsafe ON_4fPoint* constNativePointer;
        /// <summary>
        /// Keeps the owner of borrowed native memory reachable while this wrapper uses it.
        /// </summary>
        internal object m_pOwnerObject;

        /// <summary>
        /// True only when Dispose must free m_ptr.
        /// </summary>
        internal bool m_bDoDelete;

#endregion
#region constructors

        /// <summary>
        /// Each public constructor allocates an owned native point. The argument must be the
        /// concrete class named in the cast, or an InvalidCastException is thrown.
        /// </summary>
        public unsafe On4fPoint(IOn3fVector arg1)
        {
            m_bDoDelete = true;
            {
                ON_4fPoint * ptr = On4fPoint_New4fVectorOf3(((On3fVector)arg1).m_cptr);
                m_ptr = ptr;
                constNativePointer = ptr;
            }
            ;
        }

        public unsafe On4fPoint(IOn2fVector arg1)
        {
            m_bDoDelete = true;
            {
                ON_4fPoint * ptr = On4fPoint_New4fVectorOf2(((On2fVector)arg1).constNativePointer);
                m_ptr = ptr;
                constNativePointer = ptr;
            }
            ;
        }

        public unsafe On4fPoint(IOn3fPoint arg1)
        {
            m_bDoDelete = true;
            {
                // A three-float point exposes its read pointer as constPointer.
                ON_4fPoint * ptr = On4fPoint_New4fPointOf3(((On3fPoint)arg1).constPointer);
                m_ptr = ptr;
                constNativePointer = ptr;
            }
            ;
        }

        public unsafe On4fPoint(IOn2fPoint arg1)
        {
            m_bDoDelete = true;
            {
                ON_4fPoint * ptr = On4fPoint_New4fPointOf2(((On2fPoint)arg1).m_cptr);
                m_ptr = ptr;
                constNativePointer = ptr;
            }
            ;
        }

        public unsafe On4fPoint(float x, float y, float z, float w)
        {
            m_bDoDelete = true;
            {
                ON_4fPoint * ptr = On4fPoint_New(x, y, z, w);
                m_ptr = ptr;
                constNativePointer = ptr;
            }
            ;
        }

        public unsafe On4fPoint()
        {
            m_bDoDelete = true;
            {
                ON_4fPoint * ptr = On4fPoint_New0();
                m_ptr = ptr;
                constNativePointer = ptr;
            }
            ;
        }

        /// <summary>
        /// Leaves both pointers null and deletion off. A derived class must attach memory through
        /// SetNativePointers before reading any coordinate.
        /// </summary>
        protected unsafe On4fPoint(ValueType s)
        {
            m_ptr = null;
            constNativePointer = null;
        }

        /// <summary>
        /// Read-only borrow: m_ptr is null and deletion is off, so this wrapper never writes or
        /// frees the point.
        /// </summary>
        internal unsafe On4fPoint(ON_4fPoint* ptr, object owner)
        {
            constNativePointer = ptr;
            m_ptr = null;
            m_bDoDelete = false;
            m_pOwnerObject = owner;
        }

        /// <summary>
        /// Writable wrap of existing memory; handleDelete picks whether Dispose frees it.
        /// </summary>
        internal unsafe On4fPoint(ON_4fPoint* ptr, [MarshalAs( UnmanagedType.U1)]bool handleDelete)
        {
            m_bDoDelete = handleDelete;
            m_ptr = ptr;
            constNativePointer = ptr;
            m_pOwnerObject = null;
        }

        internal unsafe On4fPoint(ON_4fPoint* ptr, [MarshalAs( UnmanagedType.U1)]bool handleDelete, object owner)
        {
            m_bDoDelete = handleDelete;
            m_ptr = ptr;
            constNativePointer = ptr;
            m_pOwnerObject = owner;
        }

#endregion
#region ReleaseOwnership
        /// <summary>
        /// Stops Dispose from freeing the point while leaving the pointers usable.
        /// </summary>
        internal virtual void ReleaseOwnership()
        {
            m_bDoDelete = false;
        }

        /// <summary>
        /// Sets read and write pointers separately; a null ptr makes the wrapper read-only.
        /// </summary>
        internal unsafe void SetPointers(ON_4fPoint* cptr, ON_4fPoint* ptr)
        {
            constNativePointer = cptr;
            m_ptr = ptr;
        }

        protected void SetDoDeleteFlag([MarshalAs( UnmanagedType.U1)]bool on)
        {
            m_bDoDelete = on;
        }
        /// <summary>
        /// Succeeds only on an empty wrapper with a nonzero ptr, and returns false otherwise
        /// without changes. With bConstOnly set, only the read pointer is filled.
        /// </summary>
        [return:MarshalAs( UnmanagedType.U1)]
protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs( UnmanagedType.U1)]bool bConstOnly)
        {
            bool rc = false;
            if (constNativePointer == null && m_ptr == null && ptr!=IntPtr.Zero)
            {
                constNativePointer = (ON_4fPoint*)ptr.ToPointer();
                if( !bConstOnly )
                  m_ptr = (ON_4fPoint*)ptr.ToPointer();
                rc = true;
            }
            return rc;
        }

        protected void SetOwnerReference(object owner)
        {
            m_pOwnerObject = owner;
        }

#endregion
        /// <summary>
        /// Returns the read pointer, so it is nonzero for read-only wraps and zero after Dispose.
        /// </summary>
        public unsafe IntPtr InternalPointer
        {
            get
            {
                IntPtr rc = new IntPtr(constNativePointer);
                return rc;
            }
        }
#region DestroyThis
        /// <summary>
        /// Deletes only an owned, non-null m_ptr while g_InShutDown is false. It then nulls both
        /// pointers so a repeat call does nothing.
        /// </summary>
        unsafe void DestroyThis()
        {
            ON_4fPoint* p = m_ptr;
            if (p!=null && m_bDoDelete && !g_InShutDown)
            {
              On4fPoint_Delete(p);
            }
            m_bDoDelete = false;
            m_ptr = null;
            constNativePointer = null;
            GC.SuppressFinalize(this);
        }

/// <summary>
/// This method should *not* ever fail and throw an exception
/// </summary>
        unsafe void DestroyThisNoExceptions()
        {
            // Same as DestroyThis minus SuppressFinalize; Dispose(false) uses it.
            ON_4fPoint* p = m_ptr;
            if (p != null && m_bDoDelete && !g_InShutDown)
            {
                On4fPoint_Delete(p);
            }
            m_bDoDelete = false;
            m_ptr = null;
            constNativePointer = null;
        }
#endregion

        /// <summary>
        /// Returns null for a zero pointer. A const wrap ignores doDelete, so the wrapper never
        /// frees the memory, and it keeps a reference to the owner.
        /// </summary>
        public static unsafe On4fPoint WrapNativePointer(IntPtr ptr, [MarshalAs( UnmanagedType.U1)]bool isConst, [MarshalAs( UnmanagedType.U1)]bool doDelete, object owner)
        {
            if( ptr==IntPtr.Zero )
              return null;
            if( isConst )
              return new On4fPoint((ON_4fPoint*)ptr.ToPointer(), owner);
            return new On4fPoint((ON_4fPoint*)ptr.ToPointer(), doDelete, owner);
        }
        /// <summary>
        /// Same as the overload above but with no owner reference kept.
        /// </summary>
        public static unsafe On4fPoint WrapNativePointer(IntPtr ptr, [MarshalAs( UnmanagedType.U1)]bool isConst, [MarshalAs( UnmanagedType.U1)]bool doDelete)
        {
            if( ptr==IntPtr.Zero )
              return null;
            if( isConst )
              return new On4fPoint((ON_4fPoint*)ptr.ToPointer(), null);
            return new On4fPoint((ON_4fPoint*)ptr.ToPointer(), doDelete, null);
        }

#region properties

    /// <summary>
    /// Each coordinate reads through constNativePointer and writes through m_ptr, throwing
    /// ConstException that names the property on a read-only wrap.
    /// </summary>
    public unsafe float x
    {
      get{ 
        ON_4fPoint * ptr = constNativePointer;
        return ptr->x;
      }
      set{ 
        ON_4fPoint* ptr = m_ptr;
        if( ptr == null )
        {
          throw new ConstException("On4fPoint", "property_x");
        }
        ptr->x = value;
      }
    }

    public unsafe float y
    {
      get{ 
        ON_4fPoint * ptr = constNativePointer;
        return ptr->y;
      }
      set{ 
        ON_4fPoint* ptr = m_ptr;
        if( ptr == null )
        {
          throw new ConstException("On4fPoint", "property_y");
        }
        ptr->y = value;
      }
    }

    public unsafe float z
    {
      get{ 
        ON_4fPoint * ptr = constNativePointer;
        return ptr->z;
      }
      set{ 
        ON_4fPoint* ptr = m_ptr;
        if( ptr == null )
        {
          throw new ConstException("On4fPoint", "property_z");
        }
        ptr->z = value;
      }
    }

    public unsafe float w
    {
      get{ 
        ON_4fPoint * ptr = constNativePointer;
        return ptr->w;
      }
      set{ 
        ON_4fPoint* ptr = m_ptr;
        if( ptr == null )
        {
          throw new ConstException("On4fPoint", "property_w");
        }
        ptr->w = value;
      }
    }

#endregion

#region operators

    /// <summary>
    /// Compound assignment operators act in place on arg1's native object through m_ptr, throw
    /// ConstException if arg1 is read-only, and return the same instance.
    /// </summary>
    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On4fPoint op_MultiplicationAssignment(On4fPoint arg1, float arg2)
    {
      ON_4fPoint* n1 = arg1.m_ptr;
      if( n1 == null )
      {
        throw new ConstException("On4fPoint", "op_MultiplicationAssignment");
      }
      ON_4fPoint_MultiplyEquals(n1, arg2);
      return arg1;
    }

    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On4fPoint op_DivisionAssignment(On4fPoint arg1, float arg2)
    {
      ON_4fPoint* n1 = arg1.m_ptr;
      if( n1 == null )
      {
        throw new ConstException("On4fPoint", "op_DivisionAssignment");
      }
      ON_4fPoint_DivideEquals(n1, arg2);
      return arg1;
    }

    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On4fPoint op_AdditionAssignment(On4fPoint arg1, IOn4fPoint arg2)
    {
      // arg2 must be an On4fPoint. It is only read, so it may be a read-only wrap.
      On4fPoint temp2 = (On4fPoint)arg2;
      ON_4fPoint* n1 = arg1.m_ptr;
      ON_4fPoint* c2 = temp2.constNativePointer;
      if( n1 == null )
      {
        throw new ConstException("On4fPoint", "op_AdditionAssignment");
      }
      ON_4fPoint_PlusEquals(n1, c2);
      return arg1;
    }

    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On4fPoint op_SubtractionAssignment(On4fPoint arg1, IOn4fPoint arg2)
    {
      On4fPoint temp2 = (On4fPoint)arg2;
      ON_4fPoint* n1 = arg1.m_ptr;
      ON_4fPoint* c2 = temp2.constNativePointer;
      if( n1 == null )
      {
        throw new ConstException("On4fPoint", "op_SubtractionAssignment");
      }
      ON_4fPoint_MinusEquals(n1, c2);
      return arg1;
    }

    /// <summary>
    /// Native product of the two points read through their read pointers. Neither operand is
    /// checked for null.
    /// </summary>
    public static unsafe float operator *(On4fPoint arg1, IOn4fPoint arg2)
    {
      float rc;
      ON_4fPoint* c1 = arg1.constNativePointer;
      ON_4fPoint* c2 = ((On4fPoint)arg2).constNativePointer;
      rc = ON_4fPoint_MultiplyUU(c1, c2);
      return rc;
    }

#endregion

#region equals

        /// <summary>
        /// Null-aware: two nulls are equal and one null is not. The (object) cast avoids calling
        /// this operator again.
        /// </summary>
        [return:MarshalAs( UnmanagedType.U1)]
        public static unsafe bool operator == (On4fPoint arg1, IOn4fPoint arg2)
    {
      if( (object)arg1 == null )
      {
        return arg2 == null;
      }
      if( arg2 != null )
      {
        bool rc;
        ON_4fPoint* c2 = ((On4fPoint)arg2).constNativePointer;
        // The native equality takes the second point by value, so c2 is dereferenced here.
        rc = ON_4fPoint_Equal(arg1.constNativePointer, *c2);
        return rc;
      }
      return false;
    }

        [return:MarshalAs( UnmanagedType.U1)]
        public static bool operator != (On4fPoint arg1, IOn4fPoint arg2)
    {
      // Delegates to == so the null rules match.
      bool bOperatorEquals = arg1==arg2;
      return !bOperatorEquals;
    }

#endregion

#region method wrappers

    /// <summary>
    /// Overwrites all four coordinates natively; requires a writable wrap.
    /// </summary>
    public unsafe void
          Set(
            float x, 
            float y, 
            float z, 
            float w
          )
    {
      ON_4fPoint* n1_this = m_ptr;
      if( n1_this == null )
      {
        throw new ConstException("On4fPoint", "Set");
      }

      ON_4fPoint_Set(n1_this, x, y, z, w);
    }

    /// <summary>
    /// Queries use the read pointer, so they work on read-only wraps.
    /// </summary>
    public unsafe int
          MaximumCoordinateIndex(
          )
    {
      int rc;
      ON_4fPoint* c1_this = constNativePointer;
      rc = ON_4fPoint_MaximumCoordinateIndex(c1_this);
      return rc;
    }

    public unsafe double
          MaximumCoordinate(
          )
    {
      double rc;
      ON_4fPoint* c1_this = constNativePointer;
      rc = ON_4fPoint_MaximumCoordinate(c1_this);
      return rc;
    }

    /// <summary>
    /// Zero, Normalize and Transform change the point in place and throw on a read-only wrap.
    /// </summary>
    public unsafe void Zero()
    {
      ON_4fPoint* n1_this = m_ptr;
      if( n1_this == null )
      {
        throw new ConstException("On4fPoint", "Zero");
      }
      ON_4fPoint_Zero(n1_this);
    }

        [return:MarshalAs( UnmanagedType.U1)]
        public unsafe bool 
          Normalize(
          )
    {
      bool rc;
      ON_4fPoint* n1_this = m_ptr;
      if( n1_this == null )
      {
        throw new ConstException("On4fPoint", "Normalize");
      }
      // Returns the native success flag unchanged.
      rc = ON_4fPoint_Normalize(n1_this);
      return rc;
    }

    public unsafe void
          Transform(
           IOnXform arg1
           )
    {
      ON_4fPoint* n1_this = m_ptr;
      if( n1_this == null )
      {
        throw new ConstException("On4fPoint", "Transform");
      }

      // arg1 must be an OnXform; its native matrix is read through m_cptr and applied to this
      // point.
      OnXform temp1 = (OnXform)arg1;
      ON_4fPoint_Transform(n1_this, temp1.m_cptr);
    }
#endregion
#region Equals and ToString

        /// <summary>
        /// Uses the same native equality as ==, dereferencing the other point. A non-null other
        /// must be an On4fPoint.
        /// </summary>
        [return:MarshalAs( UnmanagedType.U1)]
        public virtual unsafe bool Equals(IOn4fPoint other)
    {
      if (null == other)
        return false;
      On4fPoint temp = (On4fPoint)other;
      bool rc = ON_4fPoint_Equal(constNativePointer, *temp.constNativePointer);
      return rc;
    }

    [return:MarshalAs( UnmanagedType.U1)]
    public override bool Equals(Object obj)
    { 
      if (null == obj)
        return false; 
      // Objects not implementing IOn4fPoint are never equal.
      IOn4fPoint temp = obj as IOn4fPoint; 
      if (null != temp) 
        return Equals(temp); 
      else 
        return false; 
    } 

    public override unsafe string ToString ()
    {
      string rc;
      ON_4fPoint* c_this = constNativePointer;
      // Formats with the current culture. For (1, 2, 3, 1) it gives "1, 2, 3, 1".
      rc = String.Format("{0}, {1}, {2}, {3}", c_this->x, c_this->y, c_this->z, c_this->w);
      return rc;
    }

#endregion
#region Dispose
        /// <summary>
        /// true runs DestroyThis, which also suppresses finalization. false runs the variant that
        /// does not.
        /// </summary>
        protected virtual void Dispose([MarshalAs( UnmanagedType.U1)]bool disposing)
        {
            if (disposing)
            {
                DestroyThis();
            }
            else
            {
                DestroyThisNoExceptions();
            }
        }

        public void Dispose()
        {
            Dispose(true);
            // Suppresses finalization even if an override of Dispose(bool) skips DestroyThis.
            System.GC.SuppressFinalize(this);
        }

#endregion
    }
}
