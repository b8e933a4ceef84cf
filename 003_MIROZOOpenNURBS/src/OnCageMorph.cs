using System;

namespace MIROZO.OpenNURBS
{
	#region class ON_CageMorph

	/// <summary>
	/// <para>ON_CageMorph represents a deformation of geometry defined</para>
	/// <para>by the control points of a NURBS surface. </para>
	/// </summary>
	public partial class OnCageMorph : OnSpaceMorph, IOnCageMorph
	{
		#region class data

		/// <summary>
		/// <para>Internal class data. Can be NULL, in which case you are working</para>
		/// <para>with a const object!!!!</para>
		/// </summary>
		internal unsafe ON_CageMorph* m_ptr;
		/// <summary>
		/// <para>Internal class data. Should always equal m_cptr, the native pointer</para>
		/// <para>which may be const.</para>
		/// </summary>
		internal unsafe ON_CageMorph* m_cptr;

		internal unsafe OnCageMorph(ON_CageMorph* ptr, object owner) : base((ON_SpaceMorph*)ptr, owner)
		{
		  m_cptr = ptr;
		  m_ptr = null;
		}

		internal unsafe OnCageMorph(ON_CageMorph* ptr, bool handleDelete, object owner) : base((ON_SpaceMorph*)ptr, handleDelete, owner)
		{
		  m_ptr = ptr;
		  m_cptr = ptr;
		}

		#endregion

		#region constructors

		#region SetPointers

		/// <summary>
		/// <para>This function does no memory management. It simply sets the </para>
		/// <para>various pointers in the base classes.</para>
		/// </summary>
		/// <param name="cptr">pointer to const version of native object</param>
		/// <param name="ptr">
		/// <para>equal to cptr if no ownership, 0 if you</para>
		/// <para>are wrapping a const only pointer, or</para>
		/// <para>a valid non-const version if you are</para>
		/// <para>wrapping a native pointer with management</para>
		/// <para>delete ability</para>
		/// </param>
		internal unsafe void SetPointers(ON_CageMorph* cptr, ON_CageMorph* ptr)
		{
			// Sets this class's pointers and the base class's cast copies together so both levels
			// see the same object and the same const state.
			m_cptr = cptr;
			m_ptr = ptr;
			base.m_cptr = (ON_SpaceMorph*)cptr;
			base.m_ptr = (ON_SpaceMorph*)ptr;
		}

		#endregion

		#region SetNativePointers

		/// <summary>
		/// <para>This function does basic pointer initialization when the</para>
		/// <para>user of the DLL only knows ON_Object. These types of constructors</para>
		/// <para>are brittle, so keep an eye out!</para>
		///	</summary>
		///	<param name="ptr">pointer to the const version of the native object</param>
		///	<param name="bConstOnly">true if the .NET side can only read data</param>
		///	<returns>true or false, as expected by the SetNativePointers functions</returns>
		protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
		{
			// Only a wrapper with no pointers yet, given a nonzero ptr, is initialised; otherwise
			// false is returned and nothing changes.
			if( (null==m_cptr && null==m_ptr) && (ptr!=IntPtr.Zero) )
			{
				m_cptr = (ON_CageMorph*)ptr;
				if( !bConstOnly )
					m_ptr = (ON_CageMorph*)ptr;
				// The base class receives the same ptr and const flag.
				base.SetNativePointers(ptr, bConstOnly);
				return true;
			}
			return false;
		}
		#endregion

		#region WrapNativePointer

		/// <summary>
		/// If doDelete is true, the new instance takes ownership of the native pointer.
		/// 
		/// Remember, if isConst is true, then doDelete MUST be false as you are wrapping a
		/// C++ const pointer.
		/// </summary>
		/// <param name="ptr">pointer to native ON_CageMorph</param>
		/// <param name="isConst">
		/// <para>true if the instance is readonly. This will be</para>
		/// <para>saved to the MemoryManager of the .NET side</para>
		/// </param>
		/// <param name="doDelete">
		/// <para>true means that the .NET side controls the lifetime</para>
		/// <para>of the native object.</para>
		/// </param>
		/// <param name="owner">
		/// <para>If you have an owner parent object that should be</para>
		/// <para>in charge of destroying this instance, then you</para>
		/// <para>want to pass your owner object as the pointer here</para>
		/// </param>
		/// <returns>
		/// <para>A properly constructed instance or null if</para>
		/// <para>the ptr was null.</para>
		/// </returns>
		public static unsafe OnCageMorph WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
		{
			// A zero pointer gives null; the const path keeps the given owner and never takes
			// ownership, whatever doDelete says.
			if( ptr==IntPtr.Zero ) return null;
			if( isConst )
				return new OnCageMorph((ON_CageMorph*)ptr, owner);
			return new OnCageMorph((ON_CageMorph*)ptr, doDelete, owner);
		}

		/// <summary>
		/// <para>A convenience method that passes null as the owner.</para>
		/// </summary>
		/// <param name="ptr">see other overload</param>
		/// <param name="isConst">see other overload</param>
		/// <param name="doDelete">see other overload</param>
		/// <returns>see other overload</returns>
		public static unsafe OnCageMorph WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
		{
			if( ptr==IntPtr.Zero ) return null;
			if( isConst )
				return new OnCageMorph((ON_CageMorph*)ptr, (object)null);
			return new OnCageMorph((ON_CageMorph*)ptr, doDelete, null);
		}
		#endregion

		#endregion

		#region private properties

		/// <summary>
		/// <para>Sets the native pointers to zero so the class</para>
		/// <para>no longer refers to the native data once it</para>
		/// <para>is disposed.</para>
		/// </summary>
		private unsafe void AbortDestroy()
		{
			// Clearing both pointers makes later use of this wrapper reach no native data through
			// this class.
			m_ptr = null;
			m_cptr = null;
		}
		#endregion

		#region protected methods

		/// <summary>
		/// <para>Clears the native pointers of this class and then</para>
		/// <para>disposes the base class.</para>
		/// </summary>
		/// <param name="bDisposing">
		/// <para>True if you're calling on an instance that you own, in which case</para>
		/// <para>the destructor will be called if appropriate.</para>
		/// <para>False if you're in the process of a garbage</para>
		/// <para>collection.</para>
		/// </param>
		protected override void Dispose(bool bDisposing)
		{
			// The base is disposed in a finally block so it runs even if clearing the pointers
			// throws.
			if( bDisposing )
			{
				try
				{
					AbortDestroy();
				}
				finally
				{
					base.Dispose(true);
				}
			}
			else
				base.Dispose(false);
		}
		#endregion
	}
	#endregion
}
