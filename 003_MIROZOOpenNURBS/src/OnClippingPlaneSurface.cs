using System;

namespace MIROZO.OpenNURBS
{

	#region class ON_ClippingPlaneSurface

	/// <summary>
	/// <para>ON_PlaneSurface a bounded planar surface with a rectangular
	/// domain. The plane is evaluated via ON_Plane.PointAt(), so
	/// the same rules apply for mapping a domain into a rectangle
	/// in a plane. The ON_PlaneSurface parameterization is
	/// cartesian in the sense that a domain with sides parallel to
	/// the axes maps to a rectangle whose sides are parallel to the
	///	x and y axes of the plane. If the plane normal is Zaxis(),
	/// then planeS(u,v) = point.X+u, point.Y+v, point.Z.
	/// A clipping plane is identical to an infinite plane with the
	/// exception that it is only drawn inside its rectangular 
	/// bounds and it can be culled.</para>
	/// </summary>
	public class OnClippingPlaneSurface : OnPlaneSurface, IOnClippingPlaneSurface
	{
		#region class data

		/// <summary>
		/// <para>Internal class data. Can be NULL, in which case you are working</para>
		/// <para>with a const object!!!!</para>
		/// </summary>
		internal unsafe ON_ClippingPlaneSurface* m_ptr;
		/// <summary>
		/// <para>Internal class data. Should always equal m_cptr, the native pointer</para>
		/// <para>which may be const.</para>
		/// </summary>
		internal unsafe ON_ClippingPlaneSurface* m_cptr;

		#endregion

		#region constructors

		#region ON_ClippingPlaneSurface(ON_ClippingPlaneSurface)

		/// <summary>
		/// <para>This version of the constructor creates a temporary copy of the instance</para>
		/// <para>to which ptr points. It does not take ownership of the ptr and it will never</para>
		/// <para>delete or change the ptr in any way.</para>
		/// <para>Furthermore, the instance will be marked as readonly on the managed side</para>
		/// <para>of things!!!!</para>
		/// </summary>
		/// <param name="ptr">
		/// <para>A pointer to an native instance of ON_ClippingPlaneSurface.</para>
		/// </param>
		/// <param name="owner">
		/// <para>The owner controls the lifecycle of this pointer!</para>
		/// </param>
		/// <exceptions>
		/// <exception cref="InternalBufferOverrunException">
		/// <para>An internal .NET error which indicates that you did NOT match</para>
		/// <para>the size of the structure which is the subject of the conversion!</para>
		/// </exception>
		/// </exceptions>
		internal unsafe OnClippingPlaneSurface(ON_ClippingPlaneSurface* ptr, object owner) :
			base((ON_PlaneSurface*)ptr, owner)
		{
			bool throw_on_exit = true;
			try
			{
				// Read-only wrap: m_ptr stays null, so Default and writes to the clipping plane
				// are refused.
				m_cptr = ptr;
				m_ptr = null;
				throw_on_exit = false;
			}
			finally
			{
				if (throw_on_exit)
					Dispose(true);
			}
		}

		#endregion

		#region ON_ClippingPlaneSurface(ON_ClippingPlaneSurface,bool)

		/// <summary>
		/// <para>This form of constructor will take ownership of the native pointer</para>
		/// <para>if handleDelete is true.</para>
		/// </summary>
		/// <param name="ptr">
		/// <para>A pointer to an native instance of ON_ClippingPlaneSurface.</para>
		/// </param>
		/// <param name="handleDelete">
		/// <para>True means that this instance will take ownership of ptr.</para>
		/// </param>
		/// <param name="owner">
		/// <para>The owner controls the lifecycle of this pointer!</para>
		/// </param>
		/// <exceptions>
		/// <exception cref="InternalBufferOverrunException">
		/// <para>An internal .NET error which indicates that you did NOT match</para>
		/// <para>the size of the structure which is the subject of the conversion!</para>
		/// </exception>
		/// </exceptions>
		internal unsafe OnClippingPlaneSurface(ON_ClippingPlaneSurface* ptr, bool handleDelete, object owner) :
			base((ON_PlaneSurface*)ptr, handleDelete, owner)
		{
			bool throw_on_exit = true;
			try
			{
				// Writable wrap: both pointers name the same object.
				m_ptr = ptr;	// <<-- since const version allows writing when not const
				m_cptr = ptr;
				throw_on_exit = false;
			}
			finally
			{
				if (throw_on_exit)
					Dispose(true);
			}
		}

		#endregion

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
		internal unsafe void SetPointers(ON_ClippingPlaneSurface* cptr, ON_ClippingPlaneSurface* ptr)
		{
			m_cptr = cptr;
			m_ptr = ptr;
			// The base SetPointers is reused to update every ancestor level.
			base.SetPointers((ON_PlaneSurface*)cptr, (ON_PlaneSurface*)ptr);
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
			// false is returned.
			if( (null==m_cptr && null==m_ptr) && (ptr!=IntPtr.Zero) )
			{
				m_cptr = (ON_ClippingPlaneSurface*)ptr;
				if( !bConstOnly )
					m_ptr = (ON_ClippingPlaneSurface*)ptr;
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
		/// <param name="ptr">pointer to native ON_ClippingPlaneSurface</param>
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
		public static unsafe OnClippingPlaneSurface WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
		{
			// A zero pointer gives null; the const path ignores doDelete.
			if( ptr==IntPtr.Zero ) return null;
			if( isConst )
				return new OnClippingPlaneSurface((ON_ClippingPlaneSurface*)ptr, owner);
			return new OnClippingPlaneSurface((ON_ClippingPlaneSurface*)ptr, doDelete, owner);
		}

		/// <summary>
		/// <para>A convenience method that passes null as the owner.</para>
		/// </summary>
		/// <param name="ptr">see other overload</param>
		/// <param name="isConst">see other overload</param>
		/// <param name="doDelete">see other overload</param>
		/// <returns>see other overload</returns>
		public static unsafe OnClippingPlaneSurface WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
		{
			if( ptr==IntPtr.Zero ) return null;
			if( isConst )
				return new OnClippingPlaneSurface((ON_ClippingPlaneSurface*)ptr, (object)null);
			return new OnClippingPlaneSurface((ON_ClippingPlaneSurface*)ptr, doDelete, null);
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

		#region public properties

		unsafe IOnClippingPlane IOnClippingPlaneSurface.m_clipping_plane
		{
			get
			{
				// The clipping plane is at offset 208, after the inherited plane-surface data.
				return new OnClippingPlane((ON_ClippingPlane*)((byte*)m_cptr+208), this);
			}
		}
		/// <summary>
		/// <para>clipping plane definition</para>
		/// </summary>
		public unsafe OnClippingPlane m_clipping_plane
		{
			get
			{
				// A writable parent gives a writable, non-owning wrapper; a read-only parent gives
				// a read-only one.
				ON_ClippingPlaneSurface* p = m_ptr;
				if( null==p )
					return new OnClippingPlane((ON_ClippingPlane*)((byte*)m_cptr+208), this);
				return new OnClippingPlane((ON_ClippingPlane*)((byte*)p+208), false, this);
			}
		}

		#endregion

		#region methods

		#region Default
		/// <summary>
		/// <para>Sets the base plane surface to identity location,
		/// standard clipping plane equation (0,0,1,0), and unset
		/// boolean values.</para>
		/// </summary>
		public unsafe void Default()
		{
			// Default mutates the object, so it needs m_ptr and throws ConstException on a
			// read-only wrapper.
			ON_ClippingPlaneSurface* p = m_ptr;
			if( null==p )
				throw new ConstException("OnClippingPlaneSurface","Default");
			OnClippingPlaneSurfaceHelper.Default(p);
		}

		#endregion

		#region Duplicate
		public unsafe OnClippingPlaneSurface Duplicate()
		{
			// The copy is owned by the returned wrapper; a null result gives null.
			ON_ClippingPlaneSurface* rc = OnClippingPlaneSurfaceHelper.Duplicate(m_cptr);
			if( null==rc ) return null;
			return new OnClippingPlaneSurface(rc, true, null);
		}

		#endregion

		#region Cast
		public static unsafe OnClippingPlaneSurface Cast(OnObject from)
		{
			// Cast needs a writable source (from.m_ptr); ConstCast works from m_cptr and returns a
			// read-only wrapper.
			ON_ClippingPlaneSurface* rc = OnClippingPlaneSurfaceHelper.Cast(from.m_ptr);
			if( null==rc ) return null;
			return new OnClippingPlaneSurface(rc, false, from);
		}
		public static unsafe IOnClippingPlaneSurface ConstCast(IOnObject from)
		{
			ON_ClippingPlaneSurface* rc = OnClippingPlaneSurfaceHelper.ConstCast(((OnObject)from).m_cptr);
			if( null==rc ) return null;
			return new OnClippingPlaneSurface(rc, from);
		}
		#endregion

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
			// This class's pointers are cleared before the base is disposed, and the base is
			// disposed even if that throws.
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
