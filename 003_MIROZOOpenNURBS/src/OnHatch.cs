/*
 * Wraps a native hatch for managed callers with two typed pointers: m_cptr serves every read and
 * m_ptr every write. A null m_ptr marks a const view, whose setters and loop edits throw
 * ConstException. Wrappers come from the public constructor, WrapNativePointer, Cast, ConstCast,
 * the implicit conversion or duplication. Owning ones pass handleDelete true to OnGeometry, while
 * views pass an owner object instead. Getters hand m_cptr to Module1 calls and wrap returned
 * native pointers in OnPlane, OnHatchLoop or OnCurve views owned by this hatch. Dispose clears the
 * typed pointers before the base class cleans up.
 */
namespace MIROZO.OpenNURBS
{
	using System;
	using MIROZO.OpenNURBS;

	public  class OnHatch : OnGeometry, IOnHatch
	{
		internal unsafe ON_Hatch* m_ptr;
		internal unsafe ON_Hatch* m_cptr;
		/// <summary>
		/// Allocates sizeof(ON_Hatch) native bytes, constructs a hatch there with ON_Hatch_New, and
		/// wraps it as owning and mutable.
		/// </summary>
		public unsafe OnHatch() : this(Module1.ON_Hatch_New((ON_Hatch*)Module1.@new((uint)sizeof(ON_Hatch))), true, null) { }
		/// <summary>
		/// Const view: m_ptr stays null, so every mutator on this wrapper throws ConstException
		/// while readers still work through m_cptr.
		/// </summary>
		unsafe internal OnHatch(ON_Hatch* ptr, object owner) : base((ON_Geometry*)ptr, owner) 
		{
			// fPassed stays false only if the body throws; in that case the finally block disposes
			// the partly built base before the exception leaves.
			bool fPassed=false;
			try{
				m_cptr = ptr;
				m_ptr = null;
				fPassed=true;
			} finally { if (!fPassed) { base.Dispose(true);}}
		}
		/// <summary>
		/// Mutable view: both typed pointers name the same native hatch, and handleDelete is passed
		/// to OnGeometry unchanged.
		/// </summary>
		unsafe internal OnHatch(ON_Hatch* ptr, bool handleDelete, object owner) : base((ON_Geometry*)ptr, handleDelete, owner) 
		{
			bool fPassed=false;
			try{
				m_ptr = ptr;
				m_cptr = ptr;
				fPassed=true;
			} finally { if (!fPassed) { base.Dispose(true);}}
		}
        /// <summary>
        /// Each class level declares its own pointer fields, so the same pair is written at the
        /// OnHatch, OnGeometry and OnObject levels. Setting only one level would leave the others
        /// naming a different native object.
        /// </summary>
        unsafe internal void SetPointers(ON_Hatch* cptr, ON_Hatch* ptr)
        {
			m_cptr = cptr;
			m_ptr = ptr;
            base.m_cptr = (ON_Geometry*)cptr;
            base.m_ptr = (ON_Geometry*)ptr;
            ((OnObject)this).m_cptr = (ON_Object*)cptr;
            ((OnObject)this).m_ptr = (ON_Object*)ptr;
        }

        /// <summary>
        /// Attaches a native hatch only to a wrapper that has none yet. It returns false if either
        /// typed pointer is set or ptr is zero. With bConstOnly true only m_cptr is set, giving a
        /// const view. The base call then repeats the attach for its own fields.
        /// </summary>
        unsafe protected bool SetNativePointers(IntPtr ptr, bool bConstOnly)
        {
            if (m_cptr != null || m_ptr != null || ptr == IntPtr.Zero)
            {
                return false;
            }
            else
            {
                m_cptr = (ON_Hatch*)ptr.ToPointer();

                if (!(bConstOnly))
                {
                    m_ptr = (ON_Hatch*)ptr.ToPointer();
                }
                base.SetNativePointers(ptr, bConstOnly); ;
                return true;
            }
        }

        /// <summary>
        /// A zero pointer gives null. isConst selects the const constructor, which ignores
        /// doDelete.
        /// </summary>
        static unsafe public OnHatch WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
        {
            if (ptr==IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
                return new OnHatch((ON_Hatch*)ptr.ToPointer(), owner);
            else
                return new OnHatch((ON_Hatch*)ptr.ToPointer(), doDelete, owner);
        }
        static unsafe public OnHatch WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
        {
            if (ptr==IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
                return new OnHatch((ON_Hatch*)ptr.ToPointer(), null);
            else
                return new OnHatch((ON_Hatch*)ptr.ToPointer(), doDelete, null);
        }

		unsafe private void ClearPointers() 
		{
			m_ptr = null;
			m_cptr = null;
		}


		/// <summary>
		/// Copy-constructs a native hatch from arg1's const pointer into a new 184-byte block and
		/// wraps it as owning; a null arg1 gives null. arg1 is cast directly, so it must be an
		/// OnHatch.
		/// </summary>
		unsafe static public MIROZO.OpenNURBS.OnHatch op_Implicit(MIROZO.OpenNURBS.IOnHatch arg1) 
		{
			MIROZO.OpenNURBS.OnHatch rc;
			if (arg1 != null){
				ON_Hatch* _rv;
				ON_Hatch* tmp20 = null;
				ON_Hatch* cpy = ((OnHatch)arg1).m_cptr;
				tmp20 = (ON_Hatch*)Module1.@new(184u);
				// flag is set on both branches, so the block is freed only when
				// ON_Hatch_op_Implicit throws.
				bool flag=false;
				try{
					if (tmp20!=null){
						_rv=Module1.ON_Hatch_op_Implicit(tmp20,cpy);
						flag=true;
					}else{
						_rv=null;//NULL
						flag=true;
					}
				} finally { if (!flag) { Module1.delete((void*)tmp20);}}
				rc = new OnHatch( _rv, true, null);
			}else{
				rc = null;
			}
			return rc;
		}
		/// <summary>
		/// Returns an owning wrapper over the native duplicate, or null when the native call
		/// returns null. Duplicate below makes the same call.
		/// </summary>
		virtual unsafe public MIROZO.OpenNURBS.OnHatch DuplicateHatch() 
		{
			MIROZO.OpenNURBS.OnHatch rc;
			ON_Hatch* _tmp21 = Module1.ON_Hatch_DuplicateHatch(m_cptr);
			if (_tmp21==null){
				rc = null;
			}
			else{
				rc = new OnHatch(_tmp21, true, null);
			}
			return rc;
		}
		unsafe public MIROZO.OpenNURBS.IOnPlane Plane() 
		{
			MIROZO.OpenNURBS.IOnPlane rc;
			rc = new OnPlane(Module1.ON_Hatch_Plane(m_cptr), this);
			return rc;
		}
		unsafe public void SetPlane(MIROZO.OpenNURBS.IOnPlane plane) 
		{
			ON_Hatch* tmp22 = m_ptr;
			// A const view has a null m_ptr and refuses the change.
			if (tmp22==null) throw new ConstException("OnHatch", "SetPlane");
			OnPlane argcast = (OnPlane)plane;
			Module1.ON_Hatch_SetPlane(tmp22, argcast.m_cptr);
		}
		unsafe public double PatternRotation() 
		{
			double rc;
			rc = Module1.ON_Hatch_PatternRotation(m_cptr);
			return rc;
		}
		unsafe public void SetPatternRotation(double rotation) 
		{
			ON_Hatch* tmp23 = m_ptr;
			if (tmp23==null) throw new ConstException("OnHatch", "SetPatternRotation");
			Module1.ON_Hatch_SetPatternRotation(tmp23, rotation);
		}
		unsafe public double PatternScale() 
		{
			double rc;
			rc = Module1.ON_Hatch_PatternScale(m_cptr);
			return rc;
		}
		unsafe public void SetPatternScale(double scale) 
		{
			ON_Hatch* tmp24 = m_ptr;
			if (tmp24==null) throw new ConstException("OnHatch", "SetPatternScale");
			Module1.ON_Hatch_SetPatternScale(tmp24, scale);
		}
		unsafe public int LoopCount() 
		{
			int rc;
			rc = Module1.ON_Hatch_LoopCount(m_cptr);
			return rc;
		}
		unsafe public void AddLoop(MIROZO.OpenNURBS.OnHatchLoop loop) 
		{
			// The loop's m_bDoDelete is cleared unconditionally here, unlike InsertLoop, which
			// restores it when the native insert fails.
			if (m_ptr==null) throw new ConstException("OnHatch", "AddLoop");
			loop.m_bDoDelete = false;
			Module1.ON_Hatch_AddLoop(m_ptr, loop.m_ptr);
		}
		unsafe public bool InsertLoop(int index, MIROZO.OpenNURBS.OnHatchLoop loop) 
		{
			bool rc;
			if (m_ptr==null) throw new ConstException("OnHatch", "InsertLoop");
			// The flag is saved and cleared before the native call. If ON_Hatch_InsertLoop returns
			// false, the saved value goes back, so a loop with true keeps true.
			bool released;
			ON_HatchLoop* quick = loop.m_ptr;
			released = loop.m_bDoDelete;
			loop.m_bDoDelete = false;
			rc = Module1.ON_Hatch_InsertLoop(m_ptr, index, quick);
			if (!rc){
				loop.m_bDoDelete = released;
			}
			return rc;
		}
		unsafe public bool RemoveLoop(int index) 
		{
			bool rc;
			ON_Hatch* tmp25 = m_ptr;
			if (tmp25==null) throw new ConstException("OnHatch", "RemoveLoop");
			rc = Module1.ON_Hatch_RemoveLoop(tmp25, index);
			return rc;
		}
		/// <summary>
		/// Returns a const view owned by this hatch, or null when the native call returns null.
		/// </summary>
		unsafe public MIROZO.OpenNURBS.IOnHatchLoop Loop(int index) 
		{
			MIROZO.OpenNURBS.OnHatchLoop rc;
			ON_HatchLoop* _tmp26 = Module1.ON_Hatch_Loop(m_cptr, index);
			if (_tmp26==null){
				rc = null;
			}
			else{
				rc = new OnHatchLoop(_tmp26, this);
			}
			return rc;
		}
		/// <summary>
		/// The curve wrapper is mutable but built with handleDelete false and this hatch as owner.
		/// </summary>
		unsafe public MIROZO.OpenNURBS.OnCurve LoopCurve3d(int index) 
		{
			MIROZO.OpenNURBS.OnCurve rc;
			ON_Curve* _tmp27 = Module1.ON_Hatch_LoopCurve3d(m_cptr, index);
			if (_tmp27==null){
				rc = null;
			}
			else{
				rc = new OnCurve(_tmp27, false, this);
			}
			return rc;
		}
		unsafe public int PatternIndex() 
		{
			int rc;
			rc = Module1.ON_Hatch_PatternIndex(m_cptr);
			return rc;
		}
		unsafe public void SetPatternIndex(int index) 
		{
			ON_Hatch* tmp28 = m_ptr;
			if (tmp28==null) throw new ConstException("OnHatch", "SetPatternIndex");
			Module1.ON_Hatch_SetPatternIndex(tmp28, index);
		}
		unsafe public MIROZO.OpenNURBS.OnHatch Duplicate() 
		{
			MIROZO.OpenNURBS.OnHatch rc;
			ON_Hatch* _tmp29 = Module1.ON_Hatch_DuplicateHatch(m_cptr);
			if (_tmp29==null){
				rc = null;
			}
			else{
				rc = new OnHatch(_tmp29, true, null);
			}
			return rc;
		}


		/// <summary>
		/// Uses from's mutable pointer and returns a non-owning mutable view that keeps from as
		/// owner, or null when the native cast fails.
		/// </summary>
		unsafe static public MIROZO.OpenNURBS.OnHatch Cast(MIROZO.OpenNURBS.OnObject from) 
		{
			MIROZO.OpenNURBS.OnHatch rc;
			ON_Hatch* _tmp30 = Module1.ON_Hatch_Cast(from.m_ptr);
			if (_tmp30==null){
				rc = null;
			}
			else{
				rc = new OnHatch(_tmp30, false, from);
			}
			return rc;
		}
		/// <summary>
		/// Uses from's const pointer, so the result is a const view and its setters throw.
		/// </summary>
		unsafe static public IOnHatch ConstCast(IOnObject from) 
		{
			IOnHatch rc;
			ON_Hatch* _tmp31 = Module1.ON_Hatch_ConstCast(((OnObject)from).m_cptr);
			if (_tmp31==null){
				rc = null;
			}
			else{
				rc = new OnHatch(_tmp31, from);
			}
			return rc;
		}


		/// <summary>
		/// On explicit dispose the typed pointers are cleared first; the finally block makes the
		/// base cleanup run even if clearing throws.
		/// </summary>
		protected override void Dispose(bool a) 
		{
			if (a){
				try {
					ClearPointers();
				} finally { base.Dispose(true); }
			}
			else{
				base.Dispose(false);
			}
		}
		}
}
