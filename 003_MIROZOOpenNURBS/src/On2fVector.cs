/*
 * Wraps a native two-float vector in a managed object that holds two pointers to it:
 * constNativePointer for reads and m_ptr for writes. The public constructors allocate a fresh
 * native vector that the wrapper owns and later deletes. The internal constructors and
 * WrapNativePointer adopt an existing pointer, and m_bDoDelete plus the owner reference then
 * decide who frees it and what keeps it alive. A null m_ptr marks the wrapper read-only, so each
 * setter, compound operator and mutating method tests it and throws ConstException. Getters,
 * comparisons and queries go through constNativePointer. Dispose frees owned memory and nulls both
 * pointers, after which members that dereference them must not be called.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public partial class On2fVector : IOn2fVector, IDisposable
    {

#region members

        /// <summary>
        /// Writable pointer. It is null for a read-only wrap, and every mutator tests it before
        /// touching native memory.
        /// </summary>
        internal unsafe ON_2fVector* m_ptr;
        /// <summary>
        /// Pointer used for every read. Each constructor except the ValueType one sets it, and it
        /// equals m_ptr whenever the wrapper is writable.
        /// </summary>
        internal unsafe ON_2fVector* constNativePointer;
        /// <summary>
        /// Holds a reference to the object that owns the native memory, so the garbage collector
        /// cannot reclaim that owner while this wrapper still borrows its memory.
        /// </summary>
        internal object m_pOwnerObject;

        /// <summary>
        /// True only when this wrapper must free m_ptr. DestroyThis clears it, so a repeated
        /// Dispose deletes nothing.
        /// </summary>
        internal bool m_bDoDelete;

#endregion
#region constructors

        /// <summary>
        /// Allocates an owned native vector from a point. The argument must be an On2fPoint,
        /// because the cast throws InvalidCastException for any other IOn2fPoint implementation.
        /// </summary>
        public unsafe On2fVector(IOn2fPoint arg1)
        {
            m_bDoDelete = true;
            {
                ON_2fVector * ptr = On2fVector_NewIn2fPointRef(((On2fPoint)arg1).m_cptr);
                m_ptr = ptr;
                constNativePointer = ptr;
            }
            ;
        }

        /// <summary>
        /// Allocates an owned native vector from a three-float vector. The same cast rule applies:
        /// arg1 must be an On3fVector.
        /// </summary>
        public unsafe On2fVector(IOn3fVector arg1)
        {
            m_bDoDelete = true;
            {
                ON_2fVector * ptr = On2fVector_NewIn3fVectorRef(((On3fVector)arg1).m_cptr);
                m_ptr = ptr;
                constNativePointer = ptr;
            }
            ;
        }

        public unsafe On2fVector(float x, float y)
        {
            m_bDoDelete = true;
            {
                ON_2fVector * ptr = On2fVector_New(x, y);
                m_ptr = ptr;
                constNativePointer = ptr;
            }
            ;
        }

        /// <summary>
        /// The native default constructor decides the initial coordinates. The wrapper owns the
        /// result.
        /// </summary>
        public unsafe On2fVector()
        {
            m_bDoDelete = true;
            {
                ON_2fVector * ptr = On2fVector_New0();
                m_ptr = ptr;
                constNativePointer = ptr;
            }
            ;
        }

        /// <summary>
        /// Leaves both pointers null and m_bDoDelete at its default false. A derived class must
        /// attach memory, for example through SetNativePointers, before any getter or query runs.
        /// </summary>
        protected unsafe On2fVector(ValueType s)
        {
            m_ptr = null;
            constNativePointer = null;
        }

        /// <summary>
        /// Read-only borrow. m_ptr stays null, so writes throw ConstException, and deletion is off,
        /// so this wrapper never frees the memory.
        /// </summary>
        internal unsafe On2fVector(ON_2fVector* ptr, object owner)
        {
            constNativePointer = ptr;
            m_ptr = null;
            m_bDoDelete = false;
            m_pOwnerObject = owner;
        }

        /// <summary>
        /// Writable wrap of an existing pointer. handleDelete decides whether Dispose frees it, and
        /// no owner is kept.
        /// </summary>
        internal unsafe On2fVector(ON_2fVector* ptr, [MarshalAs( UnmanagedType.U1)]bool handleDelete)
        {
            m_bDoDelete = handleDelete;
            m_ptr = ptr;
            constNativePointer = ptr;
            m_pOwnerObject = null;
        }

        internal unsafe On2fVector(ON_2fVector* ptr, [MarshalAs( UnmanagedType.U1)]bool handleDelete, object owner)
        {
            m_bDoDelete = handleDelete;
            m_ptr = ptr;
            constNativePointer = ptr;
            m_pOwnerObject = owner;
        }

#endregion
#region ReleaseOwnership
        /// <summary>
        /// Hands deletion to someone else. The pointers stay valid, but Dispose will no longer free
        /// m_ptr.
        /// </summary>
        internal virtual void ReleaseOwnership()
        {
            m_bDoDelete = false;
        }

        /// <summary>
        /// Sets the read and write pointers independently and leaves m_bDoDelete unchanged. Passing
        /// null for ptr makes the wrapper read-only.
        /// </summary>
        internal unsafe void SetPointers(ON_2fVector* cptr, ON_2fVector* ptr)
        {
            constNativePointer = cptr;
            m_ptr = ptr;
        }

        protected void SetDoDeleteFlag([MarshalAs( UnmanagedType.U1)]bool on)
        {
            m_bDoDelete = on;
        }
        /// <summary>
        /// Attaches memory only to an empty wrapper: both pointers must still be null and ptr must
        /// be nonzero. Otherwise it returns false and changes nothing. With bConstOnly set, only
        /// the read pointer is filled, so the result is read-only.
        /// </summary>
        [return:MarshalAs( UnmanagedType.U1)]
protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs( UnmanagedType.U1)]bool bConstOnly)
        {
            bool rc = false;
            if (constNativePointer == null && m_ptr == null && ptr!=IntPtr.Zero)
            {
                constNativePointer = (ON_2fVector*)ptr.ToPointer();
                if( !bConstOnly )
                  m_ptr = (ON_2fVector*)ptr.ToPointer();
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
        /// Exposes the read pointer. It is therefore nonzero for read-only wraps too, and zero
        /// after Dispose.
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
        /// Deletes the native vector only when m_ptr is set, the wrapper owns it and g_InShutDown
        /// is false. It then nulls both pointers, so a repeat call finds nothing to delete.
        /// </summary>
        unsafe void DestroyThis()
        {
            ON_2fVector* p = m_ptr;
            if (p!=null && m_bDoDelete && !g_InShutDown)
            {
              On2fVector_Delete(p);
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
            // Same steps as DestroyThis but without SuppressFinalize; Dispose(false) takes this
            // path.
            ON_2fVector* p = m_ptr;
            if (p != null && m_bDoDelete && !g_InShutDown)
            {
                On2fVector_Delete(p);
            }
            m_bDoDelete = false;
            m_ptr = null;
            constNativePointer = null;
        }
#endregion

        /// <summary>
        /// Returns null for a zero pointer. Const wraps ignore doDelete.
        /// </summary>
        public static unsafe On2fVector WrapNativePointer(IntPtr ptr, [MarshalAs( UnmanagedType.U1)]bool isConst, [MarshalAs( UnmanagedType.U1)]bool doDelete, object owner)
        {
            if( ptr==IntPtr.Zero )
              return null;
            if( isConst )
              return new On2fVector((ON_2fVector*)ptr.ToPointer(), owner);
            return new On2fVector((ON_2fVector*)ptr.ToPointer(), doDelete, owner);
        }
        /// <summary>
        /// Same as the overload above, but it keeps no owner reference, so this wrapper does
        /// nothing to keep the memory's holder alive.
        /// </summary>
        public static unsafe On2fVector WrapNativePointer(IntPtr ptr, [MarshalAs( UnmanagedType.U1)]bool isConst, [MarshalAs( UnmanagedType.U1)]bool doDelete)
        {
            if( ptr==IntPtr.Zero )
              return null;
            if( isConst )
              return new On2fVector((ON_2fVector*)ptr.ToPointer(), null);
            return new On2fVector((ON_2fVector*)ptr.ToPointer(), doDelete, null);
        }

#region properties

    /// <summary>
    /// Reads go through constNativePointer and writes through m_ptr. Assigning on a read-only wrap
    /// throws ConstException that names the property.
    /// </summary>
    public unsafe float x
    {
      get{ 
        ON_2fVector * ptr = constNativePointer;
        return ptr->x;
      }
      set{ 
        ON_2fVector* ptr = m_ptr;
        if( ptr == null )
        {
          throw new ConstException("On2fVector", "property_x");
        }
        ptr->x = value;
      }
    }

    public unsafe float y
    {
      get{ 
        ON_2fVector * ptr = constNativePointer;
        return ptr->y;
      }
      set{ 
        ON_2fVector* ptr = m_ptr;
        if( ptr == null )
        {
          throw new ConstException("On2fVector", "property_y");
        }
        ptr->y = value;
      }
    }

#endregion

#region method wrappers

    /// <summary>
    /// Wraps the native vector returned for index as a read-only borrow with no owner. The wrapper
    /// never frees it, and Set or compound operators on it throw ConstException.
    /// </summary>
    public static unsafe IOn2fVector 
         UnitVector(
           int index
         )
    {
      On2fVector rc = new On2fVector( ON_2fVector_back_ON_2fVector_UnitVector(index), null );
      return rc;
    }
#endregion

#region operators

    /// <summary>
    /// Compound assignments change arg1's native vector in place through m_ptr and, like the
    /// setters, throw ConstException if arg1 is read-only.
    /// </summary>
    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On2fVector op_MultiplicationAssignment(On2fVector arg1, float arg2)
    {
      ON_2fVector* n1 = arg1.m_ptr;
      if( n1 == null )
      {
        throw new ConstException("On2fVector", "op_MultiplicationAssignment");
      }
      ON_2fVector_MultiplyEquals(n1, arg2);
      return arg1;
    }

    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On2fVector op_DivisionAssignment(On2fVector arg1, float arg2)
    {
      ON_2fVector* n1 = arg1.m_ptr;
      if( n1 == null )
      {
        throw new ConstException("On2fVector", "op_DivisionAssignment");
      }
      ON_2fVector_DivideEquals(n1, arg2);
      return arg1;
    }

    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On2fVector op_AdditionAssignment(On2fVector arg1, IOn2fVector arg2)
    {
      // arg2 must be an On2fVector. It is only read through its constNativePointer, so a read-only
      // vector can be added into a writable one.
      On2fVector temp2 = (On2fVector)arg2;
      ON_2fVector* n1 = arg1.m_ptr;
      ON_2fVector* c2 = temp2.constNativePointer;
      if( n1 == null )
      {
        throw new ConstException("On2fVector", "op_AdditionAssignment");
      }
      ON_2fVector_PlusEquals(n1, c2);
      return arg1;
    }

    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On2fVector op_SubtractionAssignment(On2fVector arg1, IOn2fVector arg2)
    {
      On2fVector temp2 = (On2fVector)arg2;
      ON_2fVector* n1 = arg1.m_ptr;
      ON_2fVector* c2 = temp2.constNativePointer;
      if( n1 == null )
      {
        throw new ConstException("On2fVector", "op_SubtractionAssignment");
      }
      ON_2fVector_MinusEquals(n1, c2);
      return arg1;
    }

    /// <summary>
    /// Each * overload passes both read pointers to a native product and returns its value. The
    /// On2dVector overload returns double and the others return float. None of them checks for
    /// null.
    /// </summary>
    public static unsafe float operator *(On2fVector arg1, IOn4fPoint arg2)
    {
      float rc;
      ON_2fVector* c1 = arg1.constNativePointer;
      ON_4fPoint* c2 = ((On4fPoint)arg2).constNativePointer;
      rc = ON_2fVector_MultiplyUOn4fPointRef(c1, c2);
      return rc;
    }

    public static unsafe double operator *(On2fVector arg1, IOn2dVector arg2)
    {
      double rc;
      ON_2fVector* c1 = arg1.constNativePointer;
      // A two-double vector exposes its native pointer as m_cptr rather than constNativePointer.
      ON_2dVector* c2 = ((On2dVector)arg2).m_cptr;
      rc = ON_2fVector_MultiplyUOn2dVectorRef(c1, c2);
      return rc;
    }

    public static unsafe float operator *(On2fVector arg1, IOn2fPoint arg2)
    {
      float rc;
      ON_2fVector* c1 = arg1.constNativePointer;
      ON_2fPoint* c2 = ((On2fPoint)arg2).m_cptr;
      rc = ON_2fVector_MultiplyUOn2fPointRef(c1, c2);
      return rc;
    }

    public static unsafe float operator *(On2fVector arg1, IOn2fVector arg2)
    {
      float rc;
      ON_2fVector* c1 = arg1.constNativePointer;
      ON_2fVector* c2 = ((On2fVector)arg2).constNativePointer;
      rc = ON_2fVector_MultiplyUU(c1, c2);
      return rc;
    }

#endregion

#region equals

        /// <summary>
        /// Two nulls compare equal, and one null against a non-null does not. Otherwise the native
        /// equality decides. The (object) cast makes the null test a reference check instead of
        /// calling this operator again.
        /// </summary>
        [return:MarshalAs( UnmanagedType.U1)]
        public static unsafe bool operator == (On2fVector arg1, IOn2fVector arg2)
    {
      if( (object)arg1 == null )
      {
        return arg2 == null;
      }
      if( arg2 != null )
      {
        bool rc;
        ON_2fVector* c2 = ((On2fVector)arg2).constNativePointer;
        rc = ON_2fVector_Equal(arg1.constNativePointer, c2);
        return rc;
      }
      return false;
    }

        [return:MarshalAs( UnmanagedType.U1)]
        public static bool operator != (On2fVector arg1, IOn2fVector arg2)
    {
      // Delegates to == so the null rules are the same.
      bool bOperatorEquals = arg1==arg2;
      return !bOperatorEquals;
    }

        /// <summary>
        /// Unlike ==, the ordering operators do no null checks: both operands must be non-null
        /// On2fVector instances, and the native routine decides the order.
        /// </summary>
        [return:MarshalAs( UnmanagedType.U1)]
        public static unsafe bool operator <= (On2fVector arg1, IOn2fVector arg2)
    {
      bool rc;
      ON_2fVector* c2 = ((On2fVector)arg2).constNativePointer;
      rc = ON_2fVector_LessThanEqualTo(arg1.constNativePointer, c2);
      return rc;
    }

        [return:MarshalAs( UnmanagedType.U1)]
        public static unsafe bool operator >= (On2fVector arg1, IOn2fVector arg2)
    {
      bool rc;
      ON_2fVector* c2 = ((On2fVector)arg2).constNativePointer;
      rc = ON_2fVector_GreaterThanEqualTo(arg1.constNativePointer, c2);
      return rc;
    }

        [return:MarshalAs( UnmanagedType.U1)]
        public static unsafe bool operator < (On2fVector arg1, IOn2fVector arg2)
    {
      bool rc;
      ON_2fVector* c2 = ((On2fVector)arg2).constNativePointer;
      rc = ON_2fVector_LessThan(arg1.constNativePointer, c2);
      return rc;
    }

        [return:MarshalAs( UnmanagedType.U1)]
        public static unsafe bool operator > (On2fVector arg1, IOn2fVector arg2)
    {
      bool rc;
      ON_2fVector* c2 = ((On2fVector)arg2).constNativePointer;
      rc = ON_2fVector_GreaterThan(arg1.constNativePointer, c2);
      return rc;
    }
#endregion

#region method wrappers

    /// <summary>
    /// Overwrites both coordinates natively, and throws ConstException on a read-only wrap.
    /// </summary>
    public unsafe void
          Set(
            float x, 
            float y
          )
    {
      ON_2fVector* n1_this = m_ptr;
      if( n1_this == null )
      {
        throw new ConstException("On2fVector", "Set");
      }

      ON_2fVector_Set(n1_this, x, y);
    }

    /// <summary>
    /// Queries read through constNativePointer, so they work on read-only wraps, and they return
    /// the native result unchanged.
    /// </summary>
    public unsafe int 
          MaximumCoordinateIndex(
          )
    {
      int rc;
      ON_2fVector* c1_this = constNativePointer;
      rc = ON_2fVector_MaximumCoordinateIndex(c1_this);
      return rc;
    }

    public unsafe double 
          MaximumCoordinate(
          )
    {
      double rc;
      ON_2fVector* c1_this = constNativePointer;
      rc = ON_2fVector_MaximumCoordinate(c1_this);
      return rc;
    }

    public unsafe double 
          LengthSquared(
          )
    {
      double rc;
      ON_2fVector* c1_this = constNativePointer;
      rc = ON_2fVector_LengthSquared(c1_this);
      return rc;
    }

    public unsafe double 
          Length(
          )
    {
      double rc;
      ON_2fVector* c1_this = constNativePointer;
      rc = ON_2fVector_Length(c1_this);
      return rc;
    }

    /// <summary>
    /// Uses OnUtil.On_DEFAULT_ANGLE_TOLERANCE and returns the native int as is. The overload below
    /// takes an explicit tolerance.
    /// </summary>
    public unsafe int 
          IsParallelTo(
           IOn2fVector other
          )
    {
      int rc;
      ON_2fVector* c1_this = constNativePointer;
      ON_2fVector* c2_other = ((On2fVector)other).constNativePointer;
      rc = ON_2fVector_IsParallelTo(c1_this, c2_other, OnUtil.On_DEFAULT_ANGLE_TOLERANCE);
      return rc;
    }

    public unsafe int 
          IsParallelTo(
           IOn2fVector other,
           double angle_tolerance
           )
    {
      int rc;
      ON_2fVector* c1_this = constNativePointer;
      ON_2fVector* c2_other = ((On2fVector)other).constNativePointer;
      rc = ON_2fVector_IsParallelTo(c1_this, c2_other, angle_tolerance);
      return rc;
    }

    [return:MarshalAs( UnmanagedType.U1)]
    public unsafe bool 
          IsPerpendicularTo(
           IOn2fVector other
          )
    {
      bool rc;
      ON_2fVector* c1_this = constNativePointer;
      ON_2fVector* c2_other = ((On2fVector)other).constNativePointer;
      // The one-argument form passes OnUtil.On_DEFAULT_ANGLE_TOLERANCE.
      rc = ON_2fVector_IsPerpendicularTo(c1_this, c2_other, OnUtil.On_DEFAULT_ANGLE_TOLERANCE);
      return rc;
    }

    [return:MarshalAs( UnmanagedType.U1)]
    public unsafe bool 
          IsPerpendicularTo(
           IOn2fVector other,
           double angle_tolerance
           )
    {
      bool rc;
      ON_2fVector* c1_this = constNativePointer;
      ON_2fVector* c2_other = ((On2fVector)other).constNativePointer;
      rc = ON_2fVector_IsPerpendicularTo(c1_this, c2_other, angle_tolerance);
      return rc;
    }

    /// <summary>
    /// Zero and Reverse change the vector in place, so they need a writable wrap.
    /// </summary>
    public unsafe void Zero()
    {
      ON_2fVector* n1_this = m_ptr;
      if( n1_this == null )
      {
        throw new ConstException("On2fVector", "Zero");
      }
      ON_2fVector_Zero(n1_this);
    }

    public unsafe void Reverse()
    {
      ON_2fVector* n1_this = m_ptr;
      if( n1_this == null )
      {
        throw new ConstException("On2fVector", "Reverse");
      }
      ON_2fVector_Reverse(n1_this);
    }

    /// <summary>
    /// Needs a writable wrap and returns the native success flag.
    /// </summary>
    [return:MarshalAs( UnmanagedType.U1)]
    public unsafe bool 
          Unitize(
          )
    {
      bool rc;
      ON_2fVector* n1_this = m_ptr;
      if( n1_this == null )
      {
        throw new ConstException("On2fVector", "Unitize");
      }
      rc = ON_2fVector_Unitize(n1_this);
      return rc;
    }

    [return:MarshalAs( UnmanagedType.U1)]
    public unsafe bool
          IsTiny(
           )
    {
      bool rc;
      ON_2fVector* c1_this = constNativePointer;
      // Passes OnUtil.On_ZERO_TOLERANCE as the default tiny tolerance.
      rc = ON_2fVector_IsTiny(c1_this, OnUtil.On_ZERO_TOLERANCE);
      return rc;
    }

    [return:MarshalAs( UnmanagedType.U1)]
    public unsafe bool
          IsTiny(
           double tiny_tol
           )
    {
      bool rc;
      ON_2fVector* c1_this = constNativePointer;
      rc = ON_2fVector_IsTiny(c1_this, tiny_tol);
      return rc;
    }

    [return:MarshalAs( UnmanagedType.U1)]
    public unsafe bool
          IsZero(
           )
    {
      bool rc;
      ON_2fVector* c1_this = constNativePointer;
      rc = ON_2fVector_IsZero(c1_this);
      return rc;
    }

    /// <summary>
    /// Stores into this vector a result computed natively from two points. This vector must be
    /// writable, while the points are only read through m_cptr.
    /// </summary>
    [return:MarshalAs( UnmanagedType.U1)]
    public unsafe bool 
          PerpendicularTo(
           IOn2fPoint arg1,
           IOn2fPoint arg2
           )
    {
      bool rc;
      ON_2fVector* n1_this = m_ptr;
      if( n1_this == null )
      {
        throw new ConstException("On2fVector", "PerpendicularTo");
      }

      ON_2fPoint* c2 = ((On2fPoint)arg1).m_cptr;
      ON_2fPoint* c3 = ((On2fPoint)arg2).m_cptr;
      rc = ON_2fVector_PerpendicularToOn2fPoint(n1_this, c2, c3);
      return rc;
    }

    [return:MarshalAs( UnmanagedType.U1)]
    public unsafe bool 
          PerpendicularTo(
           IOn2fVector arg1
           )
    {
      bool rc;
      ON_2fVector* n1_this = m_ptr;
      if( n1_this == null )
      {
        throw new ConstException("On2fVector", "PerpendicularTo");
      }

      // arg1 is only read. The result is written into this vector and the native flag is returned.
      ON_2fVector* c2 = ((On2fVector)arg1).constNativePointer;
      rc = ON_2fVector_PerpendicularTo(n1_this, c2);
      return rc;
    }
#endregion
#region Equals and ToString

        /// <summary>
        /// Compares through the same native equality as ==. A non-null other must be an On2fVector,
        /// or the cast throws.
        /// </summary>
        [return:MarshalAs( UnmanagedType.U1)]
        public virtual unsafe bool Equals(IOn2fVector other)
    {
      if (null == other)
        return false;
      On2fVector temp = (On2fVector)other;
      bool rc = ON_2fVector_Equal(constNativePointer, temp.constNativePointer);
      return rc;
    }

    [return:MarshalAs( UnmanagedType.U1)]
    public override bool Equals(Object obj)
    { 
      if (null == obj)
        return false; 
      // Any object that does not implement IOn2fVector is unequal. Others go through the typed
      // Equals.
      IOn2fVector temp = obj as IOn2fVector; 
      if (null != temp) 
        return Equals(temp); 
      else 
        return false; 
    } 

    public override unsafe string ToString ()
    {
      string rc;
      ON_2fVector* c_this = constNativePointer;
      // String.Format without a provider uses the current culture. For x = 1.5 and y = -2 it gives
      // "1.5, -2" under an invariant-style culture.
      rc = String.Format("{0}, {1}", c_this->x, c_this->y);
      return rc;
    }

#endregion
#region CompareTo
    /// <summary>
    /// Orders by the native &lt; and then &gt;. A null other returns 1, and when neither test holds
    /// the result is 0, so values the native equality would reject can still compare as 0.
    /// </summary>
    public virtual unsafe int CompareTo(IOn2fVector other)
    {
      if (null == other)
        return 1;
      On2fVector temp = (On2fVector)other;
      if (ON_2fVector_LessThan(constNativePointer, temp.constNativePointer))
        return -1;
      else
      if (ON_2fVector_GreaterThan(constNativePointer, temp.constNativePointer))
        return 1;
      return 0;
    }
#endregion

#region Dispose
        /// <summary>
        /// true runs DestroyThis, which also suppresses finalization. false runs
        /// DestroyThisNoExceptions, which does not.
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
            // Suppresses finalization again, so an override of Dispose(bool) that skips
            // DestroyThis still stops the finalizer.
            System.GC.SuppressFinalize(this);
        }

#endregion

      public unsafe bool Decompose(IOn2fVector arg1, IOn2fVector arg2, ref double arg3, ref double arg4)
      {
        // A null argument is sent as a null native pointer instead of being cast. The two doubles
        // come back through arg3 and arg4, and the native bool is returned.
        return Module1.ON_2fVector_Decompose(constNativePointer, arg1 == null ? null : ((On2fVector)arg1).constNativePointer, arg2 == null ? null : ((On2fVector)arg2).constNativePointer, ref arg3, ref arg4);
      }
    }
}
