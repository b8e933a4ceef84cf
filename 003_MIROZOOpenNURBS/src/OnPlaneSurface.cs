using System;

namespace MIROZO.OpenNURBS
{

	#region class ON_PlaneSurface

	/// <summary>
	/// <para>ON_PlaneSurface a bounded planar surface with a rectangular</para>
	/// <para>domain. The plane is evaluated via ON_Plane.PointAt(), so</para>
	/// <para>the same rules apply for mapping a domain into a rectangle</para>
	/// <para>in a plane. The ON_PlaneSurface parameterization is</para>
	/// <para>cartesian in the sense that a domain with sides parallel to</para>
	/// <para>the axes maps to a rectangle whose sides are parallel to the</para>
	/// <para>x and y axes of the plane. If the plane normal is Zaxis(),</para>
	/// <para>then planeS(u,v) = point.X+u, point.Y+v, point.Z.</para>
	/// </summary>
	public partial class OnPlaneSurface : OnSurface, IOnPlaneSurface
	{
		#region class data

		/// <summary>
		/// <para>Internal class data. Can be NULL, in which case you are working</para>
		/// <para>with a const object!!!!</para>
		/// </summary>
		internal unsafe ON_PlaneSurface* m_ptr;
		/// <summary>
		/// <para>Internal class data. Should always equal m_cptr, the native pointer</para>
		/// <para>which may be const.</para>
		/// </summary>
		internal unsafe ON_PlaneSurface* m_cptr;

		internal unsafe OnPlaneSurface(ON_PlaneSurface* ptr, object owner) : base((ON_Surface*)ptr, owner)
		{
		  m_cptr = ptr;
		  m_ptr = null;
		}

		internal unsafe OnPlaneSurface(ON_PlaneSurface* ptr, bool handleDelete, object owner) : base((ON_Surface*)ptr, handleDelete, owner)
		{
		  m_ptr = ptr;
		  m_cptr = ptr;
		}
		public unsafe OnPlaneSurface(OnPlane plane) : this(Module1.ON_PlaneSurface_New(plane.m_cptr), true, null) { }

		#endregion

		#region constructors

		#region ON_PlaneSurface(ValueType)

		/// <summary>
		/// <para>Passes s on to the base class and starts this</para>
		/// <para>class out with no native pointers.</para>
		/// </summary>
		/// <param name="s">
		/// <para>The value handed to the base class constructor.</para>
		/// </param>
		protected unsafe OnPlaneSurface(ValueType s) :
			base(s)
		{
			// Starts with no native pointers; the flag makes the finally block dispose the base if
			// an assignment fails.
			bool throw_on_exit = true;
			try
			{
				m_ptr = null;
				m_cptr = null;
				throw_on_exit = false;
			}
			finally
			{
				// Calls base.Dispose directly, so this class's own Dispose override is not run
				// here.
				if (throw_on_exit)
					base.Dispose(true);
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
		internal unsafe void SetPointers(ON_PlaneSurface* cptr, ON_PlaneSurface* ptr)
		{
			// Sets every level from surface down to object, so all the inherited cast pointers
			// agree.
			m_cptr = cptr;
			m_ptr = ptr;
			base.m_cptr = (ON_Surface*)cptr;
			base.m_ptr = (ON_Surface*)ptr;
			((OnGeometry)this).m_cptr = (ON_Geometry*)cptr;
			((OnGeometry)this).m_ptr = (ON_Geometry*)ptr;
			((OnObject)this).m_cptr = (ON_Object*)cptr;
			((OnObject)this).m_ptr = (ON_Object*)ptr;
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
				m_cptr = (ON_PlaneSurface*)ptr;
				if( !bConstOnly )
					m_ptr = (ON_PlaneSurface*)ptr;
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
		/// <param name="ptr">pointer to native ON_PlaneSurface</param>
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
		public static unsafe OnPlaneSurface WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
		{
			// A zero pointer gives null; the const path ignores doDelete.
			if( ptr==IntPtr.Zero ) return null;
			if( isConst )
				return new OnPlaneSurface((ON_PlaneSurface*)ptr, owner);
			return new OnPlaneSurface((ON_PlaneSurface*)ptr, doDelete, owner);
		}

		/// <summary>
		/// <para>A convenience method that passes null as the owner.</para>
		/// </summary>
		/// <param name="ptr">see other overload</param>
		/// <param name="isConst">see other overload</param>
		/// <param name="doDelete">see other overload</param>
		/// <returns>see other overload</returns>
		public static unsafe OnPlaneSurface WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
		{
			if( ptr==IntPtr.Zero ) return null;
			if( isConst )
				return new OnPlaneSurface((ON_PlaneSurface*)ptr, (object)null);
			return new OnPlaneSurface((ON_PlaneSurface*)ptr, doDelete, null);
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
			// Clearing both pointers makes later use reach no native data through this class.
			m_ptr = null;
			m_cptr = null;
		}
		#endregion

		#region public properties

		unsafe IOnPlane IOnPlaneSurface.m_plane
		{
			get
			{
				// The embedded plane sits at offset 16 of the native surface.
				return new OnPlane((ON_Plane*)((byte*)m_cptr+16), this);
			}
		}
		/// <summary>
		/// <para>point = Origin, xaxis = horizontal scale vector,</para>
		/// <para>yaxis = vertical scale vector, zaxis = surface normal</para>
		/// </summary>
		public unsafe OnPlane m_plane
		{
			get
			{
				ON_PlaneSurface* p = m_ptr;
				// A writable parent gives a writable, non-owning plane wrapper; a read-only parent
				// gives a read-only one.
				if( null==p )
					return new OnPlane((ON_Plane*)((byte*)m_cptr+16), this);
				return new OnPlane((ON_Plane*)((byte*)p+16), false, this);
			}
		}

		#endregion

		#region methods

		#region SetExtents
		/// <summary>
		/// <para>Modify the surface to have a specific extent along either u or v.</para>
		/// </summary>
		/// <param name="dir">0 sets u-extents, 1 sets v-extents.</param>
		/// <param name="extents">New extents.</param>
		public unsafe bool SetExtents(int dir, IOnInterval extents)
		{
			ON_PlaneSurface* p = m_ptr;
			if( null==p )
				throw new ConstException("OnPlaneSurface","SetExtents");
			ON_Interval* rpExtents = ((OnInterval)extents).m_cptr;
			// Same as the three-argument overload with bSynchDomain false, so the surface domain
			// is left as is.
			return OnPlaneSurfaceHelper.SetExtents(p, dir, (ON_Interval)(*rpExtents), false);
		}
		/// <summary>
		/// <para>Modify the surface to have a specific extent along either u or v.</para>
		/// </summary>
		/// <param name="dir">0 sets u-extents, 1 sets v-extents.</param>
		/// <param name="extents">New extents.</param>
		/// <param name="bSynchDomain">if true, the surface domain is modified.</param>
		public unsafe bool SetExtents(int dir, IOnInterval extents, bool bSynchDomain)
		{
			ON_PlaneSurface* p = m_ptr;
			if( null==p )
				throw new ConstException("OnPlaneSurface","SetExtents");
			ON_Interval* rpExtents = ((OnInterval)extents).m_cptr;
			return OnPlaneSurfaceHelper.SetExtents(p, dir, (ON_Interval)(*rpExtents), bSynchDomain);
		}

		#endregion

		#region Duplicate
		public unsafe OnPlaneSurface Duplicate()
		{
			// The duplicate is owned by the returned wrapper; a null result gives null.
			ON_PlaneSurface* rc = OnPlaneSurfaceHelper.Duplicate(m_cptr);
			if( null==rc ) return null;
			return new OnPlaneSurface(rc, true, null);
		}

		#endregion

		#region Cast
		public static unsafe OnPlaneSurface Cast(OnObject from)
		{
			// Cast needs a writable source because it uses from.m_ptr; ConstCast uses m_cptr and
			// returns a read-only wrapper.
			ON_PlaneSurface* rc = OnPlaneSurfaceHelper.Cast(from.m_ptr);
			if( null==rc ) return null;
			return new OnPlaneSurface(rc, false, from);
		}
		public static unsafe IOnPlaneSurface ConstCast(IOnObject from)
		{
			ON_PlaneSurface* rc = OnPlaneSurfaceHelper.ConstCast(((OnObject)from).m_cptr);
			if( null==rc ) return null;
			return new OnPlaneSurface(rc, from);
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
			// Clears this class's pointers first, then disposes the base even if that step throws.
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

		public unsafe int Dimension()
		{
			return Module1.ON_PlaneSurface_Dimension(m_cptr);
		}

		public unsafe OnInterval Extents(int dir)
		{
			OnInterval rc = new OnInterval();
			Module1.ON_PlaneSurface_Extents(m_cptr, dir, rc.m_ptr);
			return rc;
		}
	}
	#endregion
}
