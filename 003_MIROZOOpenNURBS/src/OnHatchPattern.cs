/*
 * Wraps a native hatch pattern as an OnObject, keeping its own typed m_cptr for reads and m_ptr
 * for writes beside the base class's pointers. A null m_ptr marks a const view whose setters throw
 * ConstException. Most readers hand m_cptr to a Module1 call, while the m_ properties read or
 * write fixed byte offsets in the native struct directly. Hatch lines come back as const
 * OnHatchLine views that keep this pattern as owner. The m_lines property exposes the native line
 * array as a whole. Dispose clears the typed pointers before OnObject cleans up.
 */
namespace MIROZO.OpenNURBS
{
	using System;
	using System.ComponentModel;
	using System.Runtime.InteropServices;
	using MIROZO.OpenNURBS;

	public partial class OnHatchPattern : OnObject, IOnHatchPattern
	{
		internal unsafe ON_HatchPattern* m_ptr;
		internal unsafe ON_HatchPattern* m_cptr;

		/// <summary>
		/// Allocates sizeof(ON_HatchPattern) native bytes, constructs a pattern there, and wraps it
		/// as owning and mutable.
		/// </summary>
		public unsafe OnHatchPattern() : this(Module1.ON_HatchPattern_New((ON_HatchPattern*)Module1.@new((uint)sizeof(ON_HatchPattern))), true, null) { }
		/// <summary>
		/// Const view: m_ptr stays null, so every mutator throws ConstException.
		/// </summary>
		internal unsafe OnHatchPattern(ON_HatchPattern* ptr, object owner) : base((ON_Object*)ptr, owner)
		{
		  m_cptr = ptr;
		  m_ptr = null;
		}

		/// <summary>
		/// Mutable view; handleDelete is passed to OnObject unchanged.
		/// </summary>
		internal unsafe OnHatchPattern(ON_HatchPattern* ptr, bool handleDelete, object owner) : base((ON_Object*)ptr, handleDelete, owner)
		{
		  m_ptr = ptr;
		  m_cptr = ptr;
		}

        /// <summary>
        /// Writes the pair at this level and at the OnObject level so both name the same native
        /// pattern.
        /// </summary>
        unsafe internal void SetPointers(ON_HatchPattern* cptr, ON_HatchPattern* ptr)
        {
            m_cptr = cptr;
            m_ptr = ptr;
            base.m_cptr = (ON_Object*)cptr;
            base.m_ptr = (ON_Object*)ptr;
        }

        /// <summary>
        /// Attaches only to a wrapper with no pointers and a nonzero ptr; bConstOnly leaves m_ptr
        /// null. The base call repeats the attach for the OnObject fields.
        /// </summary>
        unsafe protected bool SetNativePointers(IntPtr ptr, bool bConstOnly)
        {
            if (m_cptr != null || m_ptr != null || ptr == IntPtr.Zero)
            {
                return false;
            }
            else
            {
                m_cptr = (ON_HatchPattern*)ptr.ToPointer();

                if (!(bConstOnly))
                {
                    m_ptr = (ON_HatchPattern*)ptr.ToPointer();
                }
                base.SetNativePointers(ptr, bConstOnly); ;
                return true;
            }
        }

        /// <summary>
        /// A zero pointer gives null, and isConst selects the const constructor, which ignores
        /// doDelete.
        /// </summary>
        static unsafe public OnHatchPattern WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
        {
            if (ptr==IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
                return new OnHatchPattern((ON_HatchPattern*)ptr.ToPointer(), owner);
            else
                return new OnHatchPattern((ON_HatchPattern*)ptr.ToPointer(), doDelete, owner);
        }
        static unsafe public OnHatchPattern WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
        {
            if (ptr==IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
                return new OnHatchPattern((ON_HatchPattern*)ptr.ToPointer(), null);
            else
                return new OnHatchPattern((ON_HatchPattern*)ptr.ToPointer(), doDelete, null);
        }

		unsafe private void ClearPointers() 
		{
			m_ptr = null;
			m_cptr = null;
		}


		/// <summary>
		/// Reads the int at byte offset 12; the setter writes the same slot through m_ptr, so it
		/// throws on a const view.
		/// </summary>
		unsafe public int m_hatchpattern_index
		{
			get 
			{
				ON_HatchPattern* _this = m_cptr;
				int rc;
				rc = *(int*)((Byte*)_this + 12);
				return rc;
			}
			set{
				ON_HatchPattern* tmp6 = m_ptr;
				if (tmp6==null) throw new ConstException("OnHatchPattern", "property_m_hatchpattern_index");
				*(int*)((Byte*)tmp6 + 12) = value;
			}
		}
		/// <summary>
		/// Read-only: each call copies the wide string at offset 16 into a new managed string, so a
		/// string already returned never changes.
		/// </summary>
		unsafe public string m_hatchpattern_name
		{
			get 
			{
				string rc;
				ON_HatchPattern* _this = m_cptr;
				rc = new String(Module1.ON_wString_Array((ON_wString*)((Byte*)_this + 16)));
				return rc;
			}
		}
		/// <summary>
		/// Copies the id at offset 20 into a System.Guid value.
		/// </summary>
		unsafe public System.Guid m_hatchpattern_id
		{
			get 
			{
				System.Guid rc;
				ON_HatchPattern* _this = m_cptr;
				rc = Module1.CopyFromON_UUID((_GUID*)((Byte*)_this + 20));
				return rc;
			}

		}
		/// <summary>
		/// Offset 36 holds the fill type as an int. The cast to eFillType does no checking, so an
		/// unlisted number comes back as an unnamed enum value.
		/// </summary>
		unsafe public MIROZO.OpenNURBS.IOnHatchPattern.eFillType m_type
		{
			get 
			{
				MIROZO.OpenNURBS.IOnHatchPattern.eFillType rc;
				ON_HatchPattern* _this = m_cptr;
				rc = (MIROZO.OpenNURBS.IOnHatchPattern.eFillType)(*(int*)((Byte*)_this + 36));
				return rc;
			}
			set{
				ON_HatchPattern* tmp8 = m_ptr;
				if (tmp8==null) throw new ConstException("OnHatchPattern", "property_m_type");
				*(int*)((Byte*)tmp8 + 36) = (int)value;
			}
		}
		/// <summary>
		/// Read-only copy of the wide string at offset 40.
		/// </summary>
		unsafe public string m_description
		{
			get 
			{
				string rc;
				ON_HatchPattern* _this = m_cptr;
				rc = new String(Module1.ON_wString_Array((ON_wString*)((Byte*)_this + 40)));
				return rc;
			}
		}
		unsafe IArrayOnHatchLine MIROZO.OpenNURBS.IOnHatchPattern.m_lines
		{
			get 
			{
				ArrayOnHatchLine rc;
				ON_HatchPattern* _this = m_cptr;
				rc = new ArrayOnHatchLine((NativeHatchLineArray*)((Byte*)_this + 44), this);
				return rc;
			}
		}
		/// <summary>
		/// The getter follows the same view pattern as the hatch line's properties, at offset 44.
		/// The setter hands value's const pointer to the native array assignment, so a null value
		/// throws.
		/// </summary>
		unsafe public MIROZO.OpenNURBS.ArrayOnHatchLine m_lines
		{
			get 
			{
				MIROZO.OpenNURBS.ArrayOnHatchLine rc;
				ON_HatchPattern* tmp9 = m_ptr;
				if (tmp9==null){
					ON_HatchPattern* _this = m_cptr;
					rc = new ArrayOnHatchLine((NativeHatchLineArray*)((Byte*)_this + 44), this);
				}else{
					ON_HatchPattern* _this = m_ptr;
					rc = new ArrayOnHatchLine((NativeHatchLineArray*)((Byte*)_this + 44), false, this);
				}
				return rc;
			}
			set{
				ON_HatchPattern* tmp10 = m_ptr;
				if (tmp10==null) throw new ConstException("OnHatchPattern", "property_m_lines");
				Module1.NativeHatchLineArray_set_m_lines((NativeHatchLineArray*)((Byte*)tmp10 + 44), value.m_cptr);
			}
		}
		unsafe public MIROZO.OpenNURBS.IOnHatchPattern.eFillType FillType() 
		{
			MIROZO.OpenNURBS.IOnHatchPattern.eFillType rc;
			rc = (MIROZO.OpenNURBS.IOnHatchPattern.eFillType)Module1.ON_HatchPattern_FillType(m_cptr);
			return rc;
		}
		unsafe public void SetFillType(MIROZO.OpenNURBS.IOnHatchPattern.eFillType type) 
		{
			ON_HatchPattern* tmp11 = m_ptr;
			if (tmp11==null) throw new ConstException("OnHatchPattern", "SetFillType");
			// The managed and native enums are converted by numeric cast, so their members must
			// keep matching numbers.
			Module1.ON_HatchPattern_SetFillType(tmp11, (ON_HatchPattern.eFillType)type);
		}
		unsafe public string Name() 
		{
			string rc;
			rc = new String(Module1.ON_HatchPattern_Name(m_cptr));
			return rc;
		}
		unsafe public string Description() 
		{
			string rc;
			rc = new String(Module1.ON_HatchPattern_Description(m_cptr));
			return rc;
		}
		unsafe public void SetIndex(int index) 
		{
			ON_HatchPattern* tmp12 = m_ptr;
			if (tmp12==null) throw new ConstException("OnHatchPattern", "SetIndex");
			Module1.ON_HatchPattern_SetIndex(tmp12, index);
		}
		virtual unsafe public int Index() 
		{
			int rc;
			rc = Module1.ON_HatchPattern_Index(m_cptr);
			return rc;
		}
		unsafe public int HatchLineCount() 
		{
			int rc;
			rc = Module1.ON_HatchPattern_HatchLineCount(m_cptr);
			return rc;
		}
		/// <summary>
		/// line must be an OnHatchLine; its const pointer is passed, so a const line view can be
		/// added. The int result comes straight from the native call.
		/// </summary>
		unsafe public int AddHatchLine(IOnHatchLine line) 
		{
			int rc;
			ON_HatchPattern* tmp13 = m_ptr;
			if (tmp13==null) throw new ConstException("OnHatchPattern", "AddHatchLine");
			ON_HatchLine* argcast = ((OnHatchLine)line).m_cptr;
			rc = Module1.ON_HatchPattern_AddHatchLine(tmp13, argcast);
			return rc;
		}
		/// <summary>
		/// Returns a const view owned by this pattern, or null when the native call returns null.
		/// </summary>
		unsafe public IOnHatchLine HatchLine(int index) 
		{
			OnHatchLine rc;
			ON_HatchLine* _tmp14 = Module1.ON_HatchPattern_HatchLine(m_cptr, index);
			if (_tmp14==null){
				rc = null;
			}
			else{
				rc = new OnHatchLine(_tmp14, this);
			}
			return rc;
		}
		unsafe public bool RemoveHatchLine(int index) 
		{
			bool rc;
			ON_HatchPattern* tmp15 = m_ptr;
			if (tmp15==null) throw new ConstException("OnHatchPattern", "RemoveHatchLine");
			rc = Module1.ON_HatchPattern_RemoveHatchLine(tmp15, index);
			return rc;
		}
		unsafe public void RemoveAllHatchLines() 
		{
			ON_HatchPattern* tmp16 = m_ptr;
			if (tmp16==null) throw new ConstException("OnHatchPattern", "RemoveAllHatchLines");
			Module1.ON_HatchPattern_RemoveAllHatchLines(tmp16);
		}
		/// <summary>
		/// Returns an owning wrapper over the native duplicate, or null if the native call returns
		/// null.
		/// </summary>
		unsafe public MIROZO.OpenNURBS.OnHatchPattern Duplicate() 
		{
			MIROZO.OpenNURBS.OnHatchPattern rc;
			ON_HatchPattern* _tmp17 = Module1.ON_HatchPattern_Duplicate(m_cptr);
			if (_tmp17==null){
				rc = null;
			}
			else{
				rc = new OnHatchPattern(_tmp17, true, null);
			}
			return rc;
		}


		/// <summary>
		/// Uses from's mutable pointer and returns a non-owning mutable view that keeps from as
		/// owner.
		/// </summary>
		unsafe static public MIROZO.OpenNURBS.OnHatchPattern Cast(MIROZO.OpenNURBS.OnObject from) 
		{
			MIROZO.OpenNURBS.OnHatchPattern rc;
			ON_HatchPattern* _tmp18 = Module1.ON_HatchPattern_Cast(from.m_ptr);
			if (_tmp18==null){
				rc = null;
			}
			else{
				rc = new OnHatchPattern(_tmp18, false, from);
			}
			return rc;
		}
		/// <summary>
		/// Uses from's const pointer, so the result is a const view whose setters throw.
		/// </summary>
		unsafe static public IOnHatchPattern ConstCast(IOnObject from) 
		{
			IOnHatchPattern rc;
			ON_HatchPattern* _tmp19 = Module1.ON_HatchPattern_ConstCast(((OnObject)from).m_cptr);
			if (_tmp19==null){
				rc = null;
			}
			else{
				rc = new OnHatchPattern(_tmp19, from);
			}
			return rc;
		}


		/// <summary>
		/// On explicit dispose the typed pointers are cleared first; the finally block makes the
		/// base cleanup run regardless.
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

			/// <summary>
			/// The native call writes the name into the ref string, whereas Name returns a new
			/// string.
			/// </summary>
			public unsafe void GetName(ref string @string)
			{
				Module1.ON_HatchPattern_GetName(m_cptr, ref @string);
			}

			public unsafe void GetDescription(ref string @string)
			{
				Module1.ON_HatchPattern_GetDescription(m_cptr, ref @string);
			}
		}
}
