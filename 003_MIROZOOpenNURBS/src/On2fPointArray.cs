using System;
using System.Reflection;

namespace MIROZO.OpenNURBS
{
	[DefaultMember("Item")]
	public partial class On2fPointArray : ArrayOn2fPoint, IOn2fPointArray
	{
		internal unsafe ON_2fPointArray* m_ptr; // pointer to non-const OpenNURBS object
		internal unsafe ON_2fPointArray* m_cptr; // pointer to const OpenNURBS object

		internal unsafe On2fPointArray(ON_2fPointArray* ptr, object owner) : base((NativePoint2fArray*)ptr, owner)
		{
		  m_cptr = ptr;
		  m_ptr = null;
		}

		internal unsafe On2fPointArray(ON_2fPointArray* ptr, bool handleDelete, object owner) : base((NativePoint2fArray*)ptr, handleDelete, owner)
		{
		  m_ptr = ptr;
		  m_cptr = ptr;
		}

    /// <summary>
    /// Both pairs must match, otherwise the base accessors and Transform would act on different
    /// arrays.
    /// </summary>
    internal unsafe void SetPointers(ON_2fPointArray* cptr, ON_2fPointArray* ptr)
		{
			m_cptr = cptr; m_ptr = ptr;
			base.m_cptr = (NativePoint2fArray*) cptr;
			base.m_ptr = (NativePoint2fArray*) ptr;
		}

		/// <summary>
		/// Binds only when unbound and the pointer is non-zero, and forwards to the base.
		/// </summary>
		protected unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly)
		{
			if( (m_cptr == null) && (m_ptr == null) && (ptr != System.IntPtr.Zero) )
			{
        m_cptr = (ON_2fPointArray*)ptr.ToPointer();
				if( !bConstOnly )
          m_ptr = (ON_2fPointArray*)ptr.ToPointer();
				base.SetNativePointers(ptr, bConstOnly);
				return true;
			}
			return false;
		}

    /// <summary>Use this method to wrap an unmanaged OpenNURBS pointer</summary>
    /// <param name="ptr">Unmanaged pointer to wrap</param>
    /// <param name="isConst">True if the underlying C++ function has a const ON_Object pointer</param>
    /// <param name="doDelete">
    /// True if this object is to destroy the instance of the underlying
    /// OpenNURBS object when this managed object is destroyed
    /// </param>
    /// <param name="owner">
    /// Owner object of the underlying OpenNURBS object that doDelete could safely be false.
    /// </param>
    /// <returns></returns>
    public static unsafe On2fPointArray WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
		{
		  if( ptr == System.IntPtr.Zero ) return null;
      // A const wrapper ignores doDelete.
      if (isConst) return new On2fPointArray((ON_2fPointArray*)ptr.ToPointer(), owner);
      return new On2fPointArray((ON_2fPointArray*)ptr.ToPointer(), doDelete, owner);
		}
		/// <summary>Use this method to wrap an unmanaged OpenNURBS pointer</summary>
		/// <param name="ptr">Unmanaged pointer to wrap</param>
		/// <param name="isConst">True if the underlying C++ function has a const ON_Object pointer</param>
		/// <param name="doDelete">
		/// True if this object is to destroy the instance of the underlying
		/// OpenNURBS object when this managed object is destroyed
		/// </param>
		/// <returns></returns>
    public static unsafe On2fPointArray WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
		{
		  if( ptr == System.IntPtr.Zero ) return null;
      if (isConst) return new On2fPointArray((ON_2fPointArray*)ptr.ToPointer(), null);
      return new On2fPointArray((ON_2fPointArray*)ptr.ToPointer(), doDelete, null);
		}

    private unsafe void WarningDestructorMethodNameChanged()
    {
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// Transforms 2d points in this array.
    /// </summary>
    /// <param name="arg1"></param>
    /// <returns>True if successful.</returns>
    public unsafe bool Transform(IOnXform arg1)
		{
      ON_2fPointArray* pThis = m_ptr;
      if (null == pThis) throw new ConstException("On2fPointArray", "Transform");
      ON_Xform* _arg1 = ((OnXform)arg1).m_cptr;
		  return OpenNURBS.AS.Transform(pThis, _arg1);
		}

    /// <summary>
    /// Requires a writable wrapper; the indices are passed through unchecked.
    /// </summary>
    public unsafe bool SwapCoordinates(int arg1, int arg2)
    {
      ON_2fPointArray* pThis = m_ptr;
      if (null == pThis) throw new ConstException("On2fPointArray", "SwapCoordinates");
      return OpenNURBS.AS.SwapCoordinates(pThis, arg1, arg2);
    }
    
    /// <summary>
    /// Clears only this class's pointers, while base.Dispose handles release. The finally block
    /// ensures the base still runs.
    /// </summary>
    protected override void Dispose(bool a)
		{
		  if (a)
		  {
		    try
		    {
		      WarningDestructorMethodNameChanged();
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

		public unsafe bool GetBBox(float[] boxmin, float[] boxmax)
		{
			return AS.ON_2fPointArray_GetBBox(m_cptr, boxmin, boxmax);
		}

		public unsafe bool GetBBox(float[] boxmin, float[] boxmax, int bGrowBox)
		{
			return AS.ON_2fPointArray_GetBBox(m_cptr, boxmin, boxmax, bGrowBox);
		}
	}
}
