/*
 * Wraps a native hatch line in a class with no wrapper base, so it manages native memory itself:
 * m_bDoDelete records whether Dispose or finalization may destroy and free the native line. m_cptr
 * serves every read and m_ptr every write. A null m_ptr marks a const view, and its setters, Read
 * and dash edits throw ConstException. Fields are reached both through Module1 calls and by direct
 * reads at fixed byte offsets into the native struct. The public m_base, m_offset and m_dashes
 * return views into that struct, writable when this wrapper is mutable. m_pOwnerObject holds a
 * reference to the wrapper that holds the native line.
 */
namespace MIROZO.OpenNURBS
{
	using System;
	using MIROZO.OpenNURBS;

	public  class OnHatchLine : IOnHatchLine, IDisposable
	{
		internal unsafe ON_HatchLine* m_ptr;
		internal unsafe ON_HatchLine* m_cptr;
		internal object m_pOwnerObject;
		internal bool m_bDoDelete;
		// 
		// get:    Default constructor 
		// 
		unsafe public OnHatchLine() 
		{
			// The flag is set before allocation, so the line built here is owned. If the 56-byte
			// allocation returns null, both pointers end up null.
			m_bDoDelete = true;
			ON_HatchLine* ptr, tmp1 = null;
			tmp1 = (ON_HatchLine*)Module1.@new(56u);
			// flag is set on both branches, so the block is freed only when ON_HatchLine_New
			// throws.
			bool flag=false;
			try{
				if (tmp1!=null){
					ptr=Module1.ON_HatchLine_New(tmp1);
					flag=true;
				}else{
					ptr=null;//NULL
					flag=true;
				}
			} finally { if (!flag) { Module1.delete((void*)tmp1);}}
			m_ptr = ptr;
			m_cptr = ptr;
		}



		// 
		// get:    Copy constructor 
		// 
		unsafe public OnHatchLine(IOnHatchLine other) 
		{
			// other must be an OnHatchLine: another implementation fails the cast, and a null one
			// fails at tmp2.m_cptr. The copy is read through the const pointer, so a const view
			// can be copied.
			OnHatchLine tmp2 = (OnHatchLine)other;
			m_bDoDelete = true;
			ON_HatchLine* ptr, tmp3 = null;
			ON_HatchLine* cpy = tmp2.m_cptr;
			tmp3 = (ON_HatchLine*)Module1.@new(56u);
			bool flag=false;
			try{
				if (tmp3!=null){
					ptr=Module1.ON_HatchLine_New(tmp3,cpy);
					flag=true;
				}else{
					ptr=null;//NULL
					flag=true;
				}
			} finally { if (!flag) { Module1.delete((void*)tmp3);}}
			m_ptr = ptr;
			m_cptr = ptr;
		}



		/// <summary>
		/// Leaves an empty wrapper with m_bDoDelete false, to which SetNativePointers can attach a
		/// native line later.
		/// </summary>
		unsafe protected OnHatchLine(ValueType s) 
		{
			m_ptr = null;
			m_cptr = null;
		}
		/// <summary>
		/// Const, non-owning view: m_ptr stays null and the owner reference is kept.
		/// </summary>
		unsafe internal OnHatchLine(ON_HatchLine* ptr, object owner) 
		{
			m_cptr = ptr;
			m_ptr = null;
			m_bDoDelete = false;
			m_pOwnerObject = owner;
		}
		/// <summary>
		/// Mutable view whose ownership follows handleDelete, with no owner object.
		/// </summary>
		unsafe internal OnHatchLine(ON_HatchLine* ptr, bool handleDelete) 
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = null;
		}
		unsafe internal OnHatchLine(ON_HatchLine* ptr, bool handleDelete, object owner) 
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = owner;
		}
		// When the expected owner wants to delete the object, but 
		// because the reference is presently maintained for
		// different reasons, this call avoids deleting the underlying peer.
		virtual internal void ReleaseOwnership() 
		{
			m_bDoDelete = false;
		}
		/// <summary>
		/// Replaces both pointers without changing m_bDoDelete or freeing the native line held
		/// before.
		/// </summary>
		unsafe internal void SetPointers(ON_HatchLine* cptr, ON_HatchLine* ptr) 
		{
			m_cptr = cptr;
			m_ptr = ptr;
		}
		unsafe protected void SetDoDeleteFlag(bool on) 
		{
			m_bDoDelete = on;
		}
		/// <summary>
		/// Attaches only when both pointers are null and ptr is nonzero; otherwise returns false.
		/// bConstOnly leaves m_ptr null, making a const view.
		/// </summary>
		unsafe protected bool SetNativePointers(IntPtr ptr, bool bConstOnly) 
		{
			if (m_cptr!=null || m_ptr!=null || ptr==IntPtr.Zero){
				return false;
			}else{
				m_cptr=(ON_HatchLine*)ptr.ToPointer();

				if (!(bConstOnly)){
					m_ptr=(ON_HatchLine*)ptr.ToPointer();
				}
				return true;
			}
		}
        unsafe protected void SetOwnerReference(object owner) 
        {
            m_pOwnerObject = owner;
        }
        /// <summary>
        /// Exposes the const pointer, so it is nonzero for a const view and zero for an empty
        /// wrapper.
        /// </summary>
        unsafe public IntPtr InternalPointer
        {
            get
            {
                IntPtr rc = new IntPtr(m_cptr);
                return rc;
            }
        }
		/// <summary>
		/// The native line is destroyed and freed only if m_ptr is set, m_bDoDelete is true and
		/// Module1.g_InShutDown is false. A const view never frees, because its m_ptr is null.
		/// </summary>
		unsafe private void DestroyOnDispose() 
		{
			ON_HatchLine* ptr = m_ptr;
			if (ptr!=null && m_bDoDelete==true && Module1.g_InShutDown==false){
				ON_HatchLine* tmp4 = ptr;
				Module1.ON_HatchLine_Dtor(tmp4);
				Module1.delete((void*)tmp4);
			}
			// Clearing the flag and both pointers makes a second dispose a no-op.
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
			System.GC.SuppressFinalize(this);
		}


		/// <summary>
		/// Same teardown for the finalizer path, without the SuppressFinalize call.
		/// </summary>
		unsafe private void DestroyOnFinalize() 
		{
			ON_HatchLine* ptr = m_ptr;
			if (ptr!=null && m_bDoDelete==true && Module1.g_InShutDown==false){
				ON_HatchLine* tmp5 = ptr;
				Module1.ON_HatchLine_Dtor(tmp5);
				Module1.delete((void*)tmp5);
			}
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
		}

        /// <summary>
        /// A zero pointer gives null. A const wrapper ignores doDelete and never frees
        /// the native line.
        /// </summary>
        static unsafe public OnHatchLine WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
        {
            if (ptr==IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
                return new OnHatchLine((ON_HatchLine*)ptr.ToPointer(), owner);
            else
                return new OnHatchLine((ON_HatchLine*)ptr.ToPointer(), doDelete, owner);
        }
        static unsafe public OnHatchLine WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
        {
            if (ptr==IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
                return new OnHatchLine((ON_HatchLine*)ptr.ToPointer(), null);
            else
                return new OnHatchLine((ON_HatchLine*)ptr.ToPointer(), doDelete, null);
        }
		/// <summary>
		/// Reads the double at byte offset 0 of the native line. The setter writes the same slot
		/// through m_ptr, so it throws on a const view.
		/// </summary>
		unsafe public double m_angle
		{
			get 
			{
				ON_HatchLine* _this = m_cptr;
				double rc;
				rc = *(double*)((Byte*)_this + 0);
				return rc;
			}
			set{
				ON_HatchLine* tmp6 = m_ptr;
				if (tmp6==null) throw new ConstException("OnHatchLine", "property_m_angle");
				*(double*)tmp6 = value;
			}
		}
		/// <summary>
		/// The interface getters always return const views, even from a mutable wrapper.
		/// </summary>
		unsafe IOn2dPoint MIROZO.OpenNURBS.IOnHatchLine.m_base
		{
			get 
			{
				On2dPoint rc;
				ON_HatchLine* _this = m_cptr;
				rc = new On2dPoint((ON_2dPoint*)((Byte*)_this + 8), this);
				return rc;
			}
		}
		/// <summary>
		/// Views the point at byte offset 8. A mutable wrapper gets a writable, non-deleting point
		/// view and a const one gets a const view; both keep this wrapper as owner.
		/// </summary>
		unsafe public MIROZO.OpenNURBS.On2dPoint m_base
		{
			get 
			{
				MIROZO.OpenNURBS.On2dPoint rc;
				ON_HatchLine* tmp7 = m_ptr;
				if (tmp7==null){
					ON_HatchLine* _this = m_cptr;
					rc = new On2dPoint((ON_2dPoint*)((Byte*)_this + 8), this);
				}else{
					ON_HatchLine* _this = m_ptr;
					rc = new On2dPoint((ON_2dPoint*)((Byte*)_this + 8), false, this);
				}
				return rc;
			}

		}
		unsafe IOn2dVector MIROZO.OpenNURBS.IOnHatchLine.m_offset
		{
			get 
			{
				On2dVector rc;
				ON_HatchLine* _this = m_cptr;
				rc = new On2dVector((ON_2dVector*)((Byte*)_this + 24), this);
				return rc;
			}
		}
		/// <summary>
		/// Same pattern as m_base for the vector at byte offset 24.
		/// </summary>
		unsafe public MIROZO.OpenNURBS.On2dVector m_offset
		{
			get 
			{
				MIROZO.OpenNURBS.On2dVector rc;
				ON_HatchLine* tmp8 = m_ptr;
				if (tmp8==null){
					ON_HatchLine* _this = m_cptr;
					rc = new On2dVector((ON_2dVector*)((Byte*)_this + 24), this);
				}else{
					ON_HatchLine* _this = m_ptr;
					rc = new On2dVector((ON_2dVector*)((Byte*)_this + 24), false, this);
				}
				return rc;
			}

		}
		unsafe IArraydouble MIROZO.OpenNURBS.IOnHatchLine.m_dashes
		{
			get 
			{
				Arraydouble rc;
				ON_HatchLine* _this = m_cptr;
				rc = new Arraydouble((NativeDoubleArray*)((Byte*)_this + 40), this);
				return rc;
			}
		}
		/// <summary>
		/// Same pattern for the native double array at byte offset 40.
		/// </summary>
		unsafe public MIROZO.OpenNURBS.Arraydouble m_dashes
		{
			get 
			{
				MIROZO.OpenNURBS.Arraydouble rc;
				ON_HatchLine* tmp9 = m_ptr;
				if (tmp9==null){
					ON_HatchLine* _this = m_cptr;
					rc = new Arraydouble((NativeDoubleArray*)((Byte*)_this + 40), this);
				}else{
					ON_HatchLine* _this = m_ptr;
					rc = new Arraydouble((NativeDoubleArray*)((Byte*)_this + 40), false, this);
				}
				return rc;
			}

		}
		/// <summary>
		/// Two nulls compare equal, and exactly one null compares unequal. Otherwise arg2 is cast
		/// to OnHatchLine, and the native comparison of the two const pointers decides.
		/// </summary>
		unsafe static public bool operator ==(OnHatchLine arg1, IOnHatchLine arg2) 
		{
			if ((object)arg1 == null){
				if (arg2==null){
					return true;
				}
				else{
					return false;
				}
			}
			if (arg2!=null){
				ON_HatchLine* test = ((OnHatchLine)arg2).m_cptr;
				return Module1.ON_HatchLine_op_Eq(arg1.m_cptr, test);
			}
			else{
				return false;
			}
		}
		static public bool operator !=(OnHatchLine arg1, IOnHatchLine arg2) 
		{
			return !(arg1 == arg2);
		}
		unsafe public bool IsValid() 
		{
			bool rc;
			// The native call returns an int, and only 1 counts as valid; no log is passed.
			rc = (1 == Module1.ON_HatchLine_IsValid(m_cptr, null));
			return rc;
		}
		unsafe public bool IsValid(OnTextLog text_log) 
		{
			bool rc;
			// A null text_log passes a zero pointer, the same as the overload above.
			ON_TextLog* tmp10 = (ON_TextLog*)0;
			if (text_log!=null){
				tmp10 = text_log.m_ptr;
			}
			rc = (1 == Module1.ON_HatchLine_IsValid(m_cptr, tmp10));
			return rc;
		}
		/// <summary>
		/// arg1 is taken by ref but never reassigned; a null arg1 fails when its m_ptr is read.
		/// </summary>
		unsafe public void Dump(ref OnTextLog arg1) 
		{
			Module1.ON_HatchLine_Dump(m_cptr, arg1.m_ptr);
		}

		unsafe public bool Write(ref OnBinaryArchive arg1) 
		{
			bool rc;
			ON_BinaryArchive* argcast = arg1.m_ptr;
			rc = (1 == Module1.ON_HatchLine_Write(m_cptr, argcast));
			return rc;
		}
		/// <summary>
		/// Reading changes the line, so a const view throws before touching the archive.
		/// </summary>
		unsafe public bool Read(ref OnBinaryArchive arg1) 
		{
			bool rc;
			ON_HatchLine* tmp11 = m_ptr;
			if (tmp11==null) throw new ConstException("OnHatchLine", "Read");
			ON_BinaryArchive* argcast = arg1.m_ptr;
			rc = (1 == Module1.ON_HatchLine_Read(tmp11, argcast));
			return rc;
		}
		unsafe public double Angle() 
		{
			double rc;
			rc = Module1.ON_HatchLine_Angle(m_cptr);
			return rc;
		}
		unsafe public void SetAngle(double angle) 
		{
			ON_HatchLine* tmp12 = m_ptr;
			if (tmp12==null) throw new ConstException("OnHatchLine", "SetAngle");
			Module1.ON_HatchLine_SetAngle(tmp12, angle);
		}
		/// <summary>
		/// base must be an On2dPoint; its const pointer is passed, so a const point view works as
		/// input.
		/// </summary>
		unsafe public void SetBase(IOn2dPoint @base) 
		{
			ON_HatchLine* tmp13 = m_ptr;
			if (tmp13==null) throw new ConstException("OnHatchLine", "SetBase");
			On2dPoint argcast;
			argcast = (On2dPoint)@base;
			Module1.ON_HatchLine_SetBase(tmp13, argcast.m_cptr);
		}
		unsafe public void SetOffset(IOn2dVector offset) 
		{
			ON_HatchLine* tmp14 = m_ptr;
			if (tmp14==null) throw new ConstException("OnHatchLine", "SetOffset");
			On2dVector argcast;
			argcast = (On2dVector)offset;
			Module1.ON_HatchLine_SetOffset(tmp14, argcast.m_cptr);
		}
		unsafe public int DashCount() 
		{
			int rc;
			rc = Module1.ON_HatchLine_DashCount(m_cptr);
			return rc;
		}
		unsafe public double Dash(int index) 
		{
			double rc;
			rc = Module1.ON_HatchLine_Dash(m_cptr, index);
			return rc;
		}
		unsafe public void AppendDash(double dash) 
		{
			ON_HatchLine* tmp15 = m_ptr;
			if (tmp15==null) throw new ConstException("OnHatchLine", "AppendDash");
			Module1.ON_HatchLine_AppendDash(tmp15, dash);
		}
		/// <summary>
		/// dashes must be an Arraydouble; its const pointer supplies the new pattern.
		/// </summary>
		unsafe public void SetPattern(IArraydouble dashes) 
		{
			ON_HatchLine* tmp16 = m_ptr;
			if (tmp16==null) throw new ConstException("OnHatchLine", "SetPattern");
			Arraydouble argcast;
			argcast = (Arraydouble)dashes;
			Module1.ON_HatchLine_SetPattern(tmp16, argcast.m_cptr);
		}
		unsafe public double GetPatternLength() 
		{
			double rc;
			rc = Module1.ON_HatchLine_GetPatternLength(m_cptr);
			return rc;
		}


		protected virtual void Dispose(bool a) 
		{
			if (a){
				DestroyOnDispose();
            }
            else
            {
				DestroyOnFinalize();
			}
		}
		/// <summary>
		/// Runs the explicit-dispose path, which frees the native line only when this wrapper owns
		/// it.
		/// </summary>
		public void Dispose() 
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}


		/// <summary>
		/// Returns a separate On2dPoint that the native call fills, unlike m_base, which views the
		/// line's own storage.
		/// </summary>
		public unsafe On2dPoint Base()
		{
			On2dPoint rc = new On2dPoint();
			Module1.ON_HatchLine_Base(m_cptr, rc.m_ptr);
			return rc;
		}

		public unsafe On2dVector Offset()
		{
			On2dVector rc = new On2dVector();
			Module1.ON_HatchLine_Offset(m_cptr, rc.m_ptr);
			return rc;
		}

		/// <summary>
		/// angle is written through ref. The three wrappers must be non-null, and their m_ptr
		/// receives the data, so a const wrapper passes a null pointer.
		/// </summary>
		public unsafe void GetLineData(ref double angle, ref On2dPoint @base, ref On2dVector offset, ref Arraydouble dashes)
		{
			Module1.ON_HatchLine_GetLineData(m_cptr, ref angle, @base.m_ptr, offset.m_ptr, dashes.m_ptr);
		}
	}
}
