using System;
using System.Reflection;

namespace MIROZO.OpenNURBS
{
	[DefaultMember("Item")]
	public partial class On2dPointArray : ArrayOn2dPoint, IOn2dPointArray
	{
		internal unsafe ON_2dPointArray* m_ptr; // pointer to non-const OpenNURBS object
		internal unsafe ON_2dPointArray* m_cptr; // pointer to const OpenNURBS object

		internal unsafe On2dPointArray(ON_2dPointArray* ptr, object owner) : base((NativeOn2dPointArray*)ptr, owner)
		{
		  m_cptr = ptr;
		  m_ptr = null;
		}

		internal unsafe On2dPointArray(ON_2dPointArray* ptr, bool handleDelete, object owner) : base((NativeOn2dPointArray*)ptr, handleDelete, owner)
		{
		  m_ptr = ptr;
		  m_cptr = ptr;
		}

    /// <summary>
    /// Sets both pointer pairs so the base array accessors and this class see the same native
    /// array.
    /// </summary>
    internal unsafe void SetPointers(ON_2dPointArray* cptr, ON_2dPointArray* ptr)
		{
			m_cptr = cptr; m_ptr = ptr;
			base.m_cptr = (NativeOn2dPointArray*) cptr;
			base.m_ptr = (NativeOn2dPointArray*) ptr;
		}

		/// <summary>
		/// Binds only when unbound and the pointer is non-zero, then forwards to the base so both
		/// pointer pairs match.
		/// </summary>
		protected unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly)
		{
			if( (m_cptr == null) && (m_ptr == null) && (ptr != System.IntPtr.Zero) )
			{
        m_cptr = (ON_2dPointArray*)ptr.ToPointer();
				if( !bConstOnly )
          m_ptr = (ON_2dPointArray*)ptr.ToPointer();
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
    public static unsafe On2dPointArray WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
		{
		  if( ptr == System.IntPtr.Zero ) return null;
      // A const wrapper ignores doDelete.
      if (isConst) return new On2dPointArray((ON_2dPointArray*)ptr.ToPointer(), owner);
      return new On2dPointArray((ON_2dPointArray*)ptr.ToPointer(), doDelete, owner);
		}
		/// <summary>Use this method to wrap an unmanaged OpenNURBS pointer</summary>
		/// <param name="ptr">Unmanaged pointer to wrap</param>
		/// <param name="isConst">True if the underlying C++ function has a const ON_Object pointer</param>
		/// <param name="doDelete">
		/// True if this object is to destroy the instance of the underlying
		/// OpenNURBS object when this managed object is destroyed
		/// </param>
		/// <returns></returns>
    public static unsafe On2dPointArray WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
		{
		  if( ptr == System.IntPtr.Zero ) return null;
      if (isConst) return new On2dPointArray((ON_2dPointArray*)ptr.ToPointer(), null);
      return new On2dPointArray((ON_2dPointArray*)ptr.ToPointer(), doDelete, null);
		}

		/// <summary>
		/// Transforms 2d points in this array.
		/// </summary>
		/// <param name="arg1"></param>
		/// <returns>true if successful.</returns>
    public unsafe bool Transform(IOnXform arg1)
		{
      ON_2dPointArray* pThis = m_ptr;
      if (null == pThis) throw new ConstException("On2dPointArray", "Transform");
      ON_Xform* _arg1 = ((OnXform)arg1).m_cptr;
		  return OpenNURBS.AS.Transform(pThis, _arg1);
		}

    /// <summary>
    /// Requires a writable wrapper. The native call receives the indices unchecked and reports
    /// success through its return value.
    /// </summary>
    public unsafe bool SwapCoordinates(int arg1, int arg2)
    {
      ON_2dPointArray* pThis = m_ptr;
      if (null == pThis) throw new ConstException("On2dPointArray", "SwapCoordinates");
      return OpenNURBS.AS.SwapCoordinates(pThis, arg1, arg2);
    }

    private unsafe void WarningDestructorMethodNameChanged()
    {
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// Clears only this class's pointers; freeing is left to base.Dispose. The finally block makes
    /// the base dispose run even if clearing throws.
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

		public unsafe bool GetBBox(double[] boxmin, double[] boxmax)
		{
			return AS.ON_2dPointArray_GetBBox(m_cptr, boxmin, boxmax);
		}

		public unsafe bool GetBBox(double[] boxmin, double[] boxmax, int bGrowBox)
		{
			return AS.ON_2dPointArray_GetBBox(m_cptr, boxmin, boxmax, bGrowBox);
		}
	}
}
