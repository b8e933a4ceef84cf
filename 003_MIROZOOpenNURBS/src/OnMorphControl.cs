using System;

namespace MIROZO.OpenNURBS
{
	#region class ON_MorphControl

	/// <summary>
	/// <para>ON_MorphControl contains information used to control a continuous deformation</para>
	/// <para>of ON_Geometry.</para>
	/// </summary>
	public class OnMorphControl : OnGeometry, IOnMorphControl
	{
		#region class data

		/// <summary>
		/// <para>Internal class data. Can be NULL, in which case you are working</para>
		/// <para>with a const object!!!!</para>
		/// </summary>
		internal unsafe ON_MorphControl* m_ptr;
		/// <summary>
		/// <para>Internal class data. Should always equal m_cptr, the native pointer</para>
		/// <para>which may be const.</para>
		/// </summary>
		internal unsafe ON_MorphControl* m_cptr;

		#endregion

		#region constructors

		public unsafe OnMorphControl() : this(Module1.ON_MorphControl_New((ON_MorphControl*)Module1.@new((uint)sizeof(ON_MorphControl))), true, null) { }

		#region ON_MorphControl(ON_MorphControl)

		/// <summary>
		/// <para>This version of the constructor creates a temporary copy of the instance</para>
		/// <para>to which ptr points. It does not take ownership of the ptr and it will never</para>
		/// <para>delete or change the ptr in any way.</para>
		/// <para>Furthermore, the instance will be marked as readonly on the managed side</para>
		/// <para>of things!!!!</para>
		/// </summary>
		/// <param name="ptr">
		/// <para>A pointer to an native instance of ON_MorphControl.</para>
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
		internal unsafe OnMorphControl(ON_MorphControl* ptr, object owner) :
			base((ON_Geometry*)ptr, owner)
		{
			// The flag starts true so that any exception before the last assignment leaves the
			// finally block disposing this partly built wrapper.
			bool throw_on_exit = true;
			try
			{
				// Read-only wrap: m_cptr is set and m_ptr stays null, so every setter and mutating
				// method throws ConstException.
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

		#region ON_MorphControl(ON_MorphControl,bool)

		/// <summary>
		/// <para>This form of constructor will take ownership of the native pointer</para>
		/// <para>if handleDelete is true.</para>
		/// </summary>
		/// <param name="ptr">
		/// <para>A pointer to an native instance of ON_MorphControl.</para>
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
		internal unsafe OnMorphControl(ON_MorphControl* ptr, bool handleDelete, object owner) :
			base((ON_Geometry*)ptr, handleDelete, owner)
		{
			bool throw_on_exit = true;
			try
			{
				// Writable wrap: both pointers name the same native object, so reads go through
				// m_cptr and writes through m_ptr.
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
		internal unsafe void SetPointers(ON_MorphControl* cptr, ON_MorphControl* ptr)
		{
			// Sets this class's pointers and the cast copies in each base class together, so every
			// level sees the same object and the same const state.
			m_cptr = cptr;
			m_ptr = ptr;
			base.m_cptr = (ON_Geometry*)cptr;
			base.m_ptr = (ON_Geometry*)ptr;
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
			// false is returned and nothing changes.
			if( (null==m_cptr && null==m_ptr) && (ptr!=IntPtr.Zero) )
			{
				m_cptr = (ON_MorphControl*)ptr;
				// With bConstOnly true m_ptr stays null, which makes this instance read-only.
				if( !bConstOnly )
					m_ptr = (ON_MorphControl*)ptr;
				// Base classes receive the same ptr and const flag so every level agrees.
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
		/// <param name="ptr">pointer to native ON_MorphControl</param>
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
		public static unsafe OnMorphControl WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
		{
			// A zero pointer gives null rather than a wrapper around nothing.
			if( ptr==IntPtr.Zero ) return null;
			// The const path ignores doDelete: it keeps the given owner and never takes
			// ownership.
			if( isConst )
				return new OnMorphControl((ON_MorphControl*)ptr, owner);
			return new OnMorphControl((ON_MorphControl*)ptr, doDelete, owner);
		}

		/// <summary>
		/// <para>A convenience method that passes null as the owner.</para>
		/// </summary>
		/// <param name="ptr">see other overload</param>
		/// <param name="isConst">see other overload</param>
		/// <param name="doDelete">see other overload</param>
		/// <returns>see other overload</returns>
		public static unsafe OnMorphControl WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
		{
			// Same as the four-argument overload with a null owner.
			if( ptr==IntPtr.Zero ) return null;
			if( isConst )
				return new OnMorphControl((ON_MorphControl*)ptr, (object)null);
			return new OnMorphControl((ON_MorphControl*)ptr, doDelete, null);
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

		public unsafe int m_varient
		{
			get
			{
				// Reads the int at byte offset 12 of the native object; the offsets used in this
				// class must match the native layout.
				return *(int*)((byte*)m_cptr+12);
			}
			set
			{
				// Each setter writes through m_ptr and throws ConstException when the wrapper is
				// read-only.
				ON_MorphControl* p = m_ptr;
				if( null==p )
					throw new ConstException("OnMorphControl","property_m_varient");
				*(int*)((byte*)p+12) = value;
			}
		}
		unsafe IOnNurbsCurve IOnMorphControl.m_nurbs_curve0
		{
			get
			{
				// The interface getter always returns a read-only wrapper over the embedded curve
				// at offset 16, owned by this instance.
				return new OnNurbsCurve((ON_NurbsCurve*)((byte*)m_cptr+16), this);
			}
		}
		public unsafe OnNurbsCurve m_nurbs_curve0
		{
			get
			{
				// A writable parent returns a writable, non-owning wrapper (handleDelete false); a
				// read-only parent returns a read-only one.
				ON_MorphControl* p = m_ptr;
				if( null==p )
					return new OnNurbsCurve((ON_NurbsCurve*)((byte*)m_cptr+16), this);
				return new OnNurbsCurve((ON_NurbsCurve*)((byte*)p+16), false, this);
			}
			set
			{
				ON_MorphControl* p = m_ptr;
				if( null==p )
					throw new ConstException("OnMorphControl","property_m_nurbs_curve0");
				// The setter copies value's data into the embedded curve rather than storing a
				// reference to value.
				OnNurbsCurveHelper.Copy(((ON_NurbsCurve*)((byte*)p+16)), value.m_cptr);
			}
		}
		unsafe IOnNurbsCurve IOnMorphControl.m_nurbs_curve
		{
			get
			{
				// Second embedded curve, at offset 68.
				return new OnNurbsCurve((ON_NurbsCurve*)((byte*)m_cptr+68), this);
			}
		}
		public unsafe OnNurbsCurve m_nurbs_curve
		{
			get
			{
				ON_MorphControl* p = m_ptr;
				if( null==p )
					return new OnNurbsCurve((ON_NurbsCurve*)((byte*)m_cptr+68), this);
				return new OnNurbsCurve((ON_NurbsCurve*)((byte*)p+68), false, this);
			}
			set
			{
				ON_MorphControl* p = m_ptr;
				if( null==p )
					throw new ConstException("OnMorphControl","property_m_nurbs_curve");
				OnNurbsCurveHelper.Copy(((ON_NurbsCurve*)((byte*)p+68)), value.m_cptr);
			}
		}
		unsafe IOnNurbsSurface IOnMorphControl.m_nurbs_surface0
		{
			get
			{
				// Embedded surfaces sit at offsets 136 and 208.
				return new OnNurbsSurface((ON_NurbsSurface*)((byte*)m_cptr+136), this);
			}
		}
		public unsafe OnNurbsSurface m_nurbs_surface0
		{
			get
			{
				ON_MorphControl* p = m_ptr;
				if( null==p )
					return new OnNurbsSurface((ON_NurbsSurface*)((byte*)m_cptr+136), this);
				return new OnNurbsSurface((ON_NurbsSurface*)((byte*)p+136), false, this);
			}
			set
			{
				ON_MorphControl* p = m_ptr;
				if( null==p )
					throw new ConstException("OnMorphControl","property_m_nurbs_surface0");
				OnNurbsSurfaceHelper.Copy(((ON_NurbsSurface*)((byte*)p+136)), value.m_cptr);
			}
		}
		unsafe IOnNurbsSurface IOnMorphControl.m_nurbs_surface
		{
			get
			{
				return new OnNurbsSurface((ON_NurbsSurface*)((byte*)m_cptr+208), this);
			}
		}
		public unsafe OnNurbsSurface m_nurbs_surface
		{
			get
			{
				ON_MorphControl* p = m_ptr;
				if( null==p )
					return new OnNurbsSurface((ON_NurbsSurface*)((byte*)m_cptr+208), this);
				return new OnNurbsSurface((ON_NurbsSurface*)((byte*)p+208), false, this);
			}
			set
			{
				ON_MorphControl* p = m_ptr;
				if( null==p )
					throw new ConstException("OnMorphControl","property_m_nurbs_surface");
				OnNurbsSurfaceHelper.Copy(((ON_NurbsSurface*)((byte*)p+208)), value.m_cptr);
			}
		}
		unsafe IOnXform IOnMorphControl.m_nurbs_cage0
		{
			get
			{
				// The transform at offset 312 has a getter only, so it is changed through the
				// returned wrapper when the parent is writable.
				return new OnXform((ON_Xform*)((byte*)m_cptr+312), this);
			}
		}
		public unsafe OnXform m_nurbs_cage0
		{
			get
			{
				ON_MorphControl* p = m_ptr;
				if( null==p )
					return new OnXform((ON_Xform*)((byte*)m_cptr+312), this);
				return new OnXform((ON_Xform*)((byte*)p+312), false, this);
			}
		}
		unsafe IOnNurbsCage IOnMorphControl.m_nurbs_cage
		{
			get
			{
				// The cage sits at offset 440.
				return new OnNurbsCage((ON_NurbsCage*)((byte*)m_cptr+440), this);
			}
		}
		/// <summary>
		/// <para>If m_nurbs_cage is not null, it replaces the standard</para>
		/// <para>cage transformation and the ON_MorphControl will be</para>
		/// <para>a cage morph.</para>
		/// </summary>
		public unsafe OnNurbsCage m_nurbs_cage
		{
			get
			{
				ON_MorphControl* p = m_ptr;
				if( null==p )
					return new OnNurbsCage((ON_NurbsCage*)((byte*)m_cptr+440), this);
				return new OnNurbsCage((ON_NurbsCage*)((byte*)p+440), false, this);
			}
			set
			{
				ON_MorphControl* p = m_ptr;
				if( null==p )
					throw new ConstException("OnMorphControl","property_m_nurbs_cage");
				// Copies from the const native pointer of value into the embedded cage.
				OnNurbsCageHelper.Copy(((ON_NurbsCage*)((byte*)p+440)), value.ConstNativePointer);
			}
		}
		public unsafe double m_sporh_tolerance
		{
			get
			{
				// Double at offset 568, directly followed by two one-byte flags at 576 and 577.
				return *(double*)((byte*)m_cptr+568);
			}
			set
			{
				ON_MorphControl* p = m_ptr;
				if( null==p )
					throw new ConstException("OnMorphControl","property_m_sporh_tolerance");
				*(double*)((byte*)p+568) = (double)value;
			}
		}
		public unsafe bool m_sporh_bQuickPreview
		{
			get
			{
				// Any nonzero byte reads as true.
				return *((byte*)m_cptr+576)!=0;
			}
			set
			{
				ON_MorphControl* p = m_ptr;
				if( null==p )
					throw new ConstException("OnMorphControl","property_m_sporh_bQuickPreview");
				*(bool*)((byte*)p+576) = value;
			}
		}
		/// <summary>
		/// <para>true if the morph is estimated by refinement - cage times</para>
		/// <para>control times base surface.  If the parameterization of the</para>
		/// <para>base surface and control surface don't match, refinement </para>
		/// <para>will be a poor approximation and the resulting surface</para>
		/// <para>can be a mess.</para>
		/// </summary>
		public unsafe bool m_sporh_bPreserveStructure
		{
			get
			{
				return *((byte*)m_cptr+577)!=0;
			}
			set
			{
				ON_MorphControl* p = m_ptr;
				if( null==p )
					throw new ConstException("OnMorphControl","property_m_sporh_bPreserveStructure");
				*(bool*)((byte*)p+577) = value;
			}
		}

		#endregion

		#region methods

		#region Destroy
		/// <summary>
		/// <para>Frees all memory in the controls and sets pointers to null.</para>
		/// </summary>
		public unsafe void Destroy()
		{
			// Mutating methods need m_ptr; read-only wrappers throw before calling into native
			// code.
			ON_MorphControl* p = m_ptr;
			if( null==p )
				throw new ConstException("OnMorphControl","Destroy");
			OnMorphControlHelper.Destroy(p);
		}

		#endregion

		#region IsRational
		/// <summary>
		/// <para>returns true if the control is rational.</para>
		/// </summary>
		public unsafe bool IsRational()
		{
			// Queries use m_cptr, so they work on read-only wrappers as well.
			return OnMorphControlHelper.IsRational(m_cptr);
		}

		#endregion

		#region MakeRational
		public unsafe bool MakeRational()
		{
			ON_MorphControl* p = m_ptr;
			if( null==p )
				throw new ConstException("OnMorphControl","MakeRational");
			return OnMorphControlHelper.MakeRational(p);
		}

		#endregion

		#region MakeNonRational
		public unsafe bool MakeNonRational()
		{
			ON_MorphControl* p = m_ptr;
			if( null==p )
				throw new ConstException("OnMorphControl","MakeNonRational");
			return OnMorphControlHelper.MakeNonRational(p);
		}

		#endregion

		#region CVCount
		/// <summary>
		/// <para>returns number of control vertices in the specified direction</para>
		/// </summary>
		public unsafe int CVCount(int dir)
		{
			return OnMorphControlHelper.CVCount(m_cptr, dir);
		}

		#endregion

		#region CVCount
		/// <summary>
		/// <para>returns number of control vertices in the nonzero direction</para>
		/// </summary>
		public unsafe int CVCount()
		{
			return OnMorphControlHelper.CVCount(m_cptr);
		}

		#endregion

		#region Order
		/// <summary>
		/// <para>returns Order of the control along the specified dir.</para>
		/// </summary>
		public unsafe int Order(int dir)
		{
			return OnMorphControlHelper.Order(m_cptr, dir);
		}

		#endregion

		#region AddControlLocalizer
		public unsafe bool AddControlLocalizer(double support_distance, double falloff_distance)
		{
			ON_MorphControl* p = m_ptr;
			if( null==p )
				throw new ConstException("OnMorphControl","AddControlLocalizer");
			return OnMorphControlHelper.AddControlLocalizer(p, support_distance, falloff_distance);
		}

		#endregion

		#region AddSphereLocalizer
		public unsafe bool AddSphereLocalizer(IOn3dPoint center, double support_distance, double falloff_distance)
		{
			ON_MorphControl* p = m_ptr;
			if( null==p )
				throw new ConstException("OnMorphControl","AddSphereLocalizer");
			// The point is copied by value into the native call.
			ON_3dPoint* rpC = ((On3dPoint)center).constPointer;
			return OnMorphControlHelper.AddSphereLocalizer(p, (ON_3dPoint)(*rpC), support_distance, falloff_distance);
		}

		#endregion

		#region AddCylinderLocalizer
		public unsafe bool AddCylinderLocalizer(IOnLine axis, double support_distance, double falloff_distance)
		{
			ON_MorphControl* p = m_ptr;
			if( null==p )
				throw new ConstException("OnMorphControl","AddCylinderLocalizer");
			ON_Line* rpAxis = ((OnLine)axis).m_cptr;
			return OnMorphControlHelper.AddCylinderLocalizer(p, (ON_Line)(*rpAxis), support_distance, falloff_distance);
		}

		#endregion

		#region AddBoxLocalizer
		public unsafe bool AddBoxLocalizer(IOnBoundingBox bbox, double support_distance, double falloff_distance)
		{
			ON_MorphControl* p = m_ptr;
			if( null==p )
				throw new ConstException("OnMorphControl","AddBoxLocalizer");
			ON_BoundingBox* rpBbox = ((OnBoundingBox)bbox).m_cptr;
			return OnMorphControlHelper.AddBoxLocalizer(p, *rpBbox, support_distance, falloff_distance);
		}

		#endregion

		#region AddPlaneLocalizer
		public unsafe bool AddPlaneLocalizer(IOnPlane plane, double support_distance, double falloff_distance)
		{
			ON_MorphControl* p = m_ptr;
			if( null==p )
				throw new ConstException("OnMorphControl","AddPlaneLocalizer");
			ON_Plane* rpPlane = ((OnPlane)plane).m_cptr;
			// Unlike the other localizers, the plane is passed as a pointer rather than a copied
			// value.
			return OnMorphControlHelper.AddPlaneLocalizer(p, rpPlane, support_distance, falloff_distance);
		}

		#endregion

		#region GetCageMorph
		public unsafe bool GetCageMorph(ref OnCageMorph cage_morph)
		{
			// Writes into cage_morph through its m_ptr; the native call receives null when
			// cage_morph is read-only.
			ON_CageMorph* rpCageMorph = cage_morph.m_ptr;
			return OnMorphControlHelper.GetCageMorph(m_cptr, rpCageMorph);
		}

		#endregion

		#region IsIdentity
		/// <summary>
		/// <para>These functions return true if the input</para>
		/// <para>can be evaluated and they output the same answer.</para>
		/// </summary>
		/// <param name="bbox">
		/// <para>input - curve domain, surface </para>
		/// <para>NurbsCageDomain(0,1)xNurbsCageDomain(0,1) </para>
		/// <para>rectangle</para>
		/// <para>ON_3dBoundingBox - surface NurbsCageDomain(0,1)xNurbsCageDomain(0,1) x NurbsCageDomain(0,1)</para>
		/// </param>
		public unsafe bool IsIdentity(IOnBoundingBox bbox)
		{
			ON_BoundingBox* rpBbox = ((OnBoundingBox)bbox).m_cptr;
			return OnMorphControlHelper.IsIdentity(m_cptr, rpBbox);
		}

		#endregion

		#region Duplicate
		public unsafe OnMorphControl Duplicate()
		{
			// The copy is new native memory, so the returned wrapper takes ownership (handleDelete
			// true); a null result gives null.
			ON_MorphControl* rc = OnMorphControlHelper.Duplicate(m_cptr);
			if( null==rc ) return null;
			return new OnMorphControl(rc, true, null);
		}

		#endregion

		#region Cast
		public static unsafe OnMorphControl Cast(OnObject from)
		{
			// Cast uses from.m_ptr, so a read-only source gives null even when the type matches;
			// the result has from as owner and does not delete.
			ON_MorphControl* rc = OnMorphControlHelper.Cast(from.m_ptr);
			if( null==rc ) return null;
			return new OnMorphControl(rc, false, from);
		}
		public static unsafe IOnMorphControl ConstCast(IOnObject from)
		{
			// ConstCast uses m_cptr and returns a read-only wrapper.
			ON_MorphControl* rc = OnMorphControlHelper.ConstCast(((OnObject)from).m_cptr);
			if( null==rc ) return null;
			return new OnMorphControl(rc, from);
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
			// When disposing, this class's pointers are cleared first; the finally block makes
			// sure the base still disposes if that throws.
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

		public unsafe On3dPoint MorphPoint(IOn3dPoint point)
		{
			On3dPoint rc = new On3dPoint();
			Module1.ON_MorphControl_MorphPoint(m_cptr, point == null ? null : ((On3dPoint)point).constPointer, rc.m_ptr);
			return rc;
		}
	}
	#endregion
}
