using System;
using System.Runtime.InteropServices;
using System.Security;

namespace MIROZO.OpenNURBS
{
  using ON = OnEnumerations;
	/// <summary>
	/// Dimension style.
	/// </summary>
	public partial class OnDimStyle : OnObject, IOnDimStyle
	{
		/// <summary>
		/// Writable native pointer. It is zero when the wrapper is read-only, and every setter and
		/// mutating method checks it and throws ConstException on zero.
		/// </summary>
		internal unsafe ON_DimStyle* m_ptr;
		/// <summary>
		/// Readable native pointer. It is used by all getters and is set whenever the wrapper holds
		/// any native object.
		/// </summary>
		internal unsafe ON_DimStyle* m_cptr;

		public unsafe OnDimStyle() : this(Module1.ON_DimStyle_New((ON_DimStyle*)Module1.@new((uint)sizeof(ON_DimStyle))), true, null) { }
		internal unsafe OnDimStyle(ON_DimStyle* ptr, object owner) : base((ON_Object*)ptr, owner)
		{
		  m_cptr = ptr;
		  m_ptr = null;
		}

		internal unsafe OnDimStyle(ON_DimStyle* ptr, bool handleDelete, object owner) : base((ON_Object*)ptr, handleDelete, owner)
		{
		  m_ptr = ptr;
		  m_cptr = ptr;
		}
		
		/// <summary>
		/// Keeps the typed pointers and the base class's ON_Object pointers in step. Both pairs
		/// must point at the same native object, or base-class calls and dimstyle calls will act on
		/// different objects.
		/// </summary>
		internal unsafe void SetPointers(ON_DimStyle* cptr, ON_DimStyle* ptr)
		{
			m_cptr = cptr;
			m_ptr = ptr;
			
			base.m_cptr = (ON_Object*)cptr;
			base.m_ptr = (ON_Object*)ptr;
		}
		/// <summary>
		/// Binds native pointers only once. If either pointer is already set, or ptr is zero,
		/// nothing changes and the method returns false.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
		{
			bool rc = false;
            // The guard means a wrapper that already owns or references an object is never
            // silently redirected to another one.
            if(null==m_cptr &&  null==m_ptr && IntPtr.Zero != ptr)
            {
                m_cptr = (ON_DimStyle*)ptr.ToPointer();
                // With bConstOnly, only the const pointer is set, so the wrapper rejects every
                // write with ConstException.
                if( !bConstOnly)
                    m_ptr = (ON_DimStyle*)ptr.ToPointer();

			    // The base class is told too, so both pointer pairs stay consistent.
			    base.SetNativePointers(ptr, bConstOnly);
			    rc = true;
            }

			return rc;
		}

		/// <summary>
		/// Returns null for a zero pointer rather than a wrapper around nothing. A const wrapper
		/// ignores doDelete, so the native object is never deleted through it.
		/// </summary>
		public static unsafe OnDimStyle WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
		{
			if( ptr == System.IntPtr.Zero )
				return null;

            // The const constructor gets the owner that was passed.
            if( isConst )
    			return new OnDimStyle((ON_DimStyle*)ptr.ToPointer(), owner);

			return new OnDimStyle((ON_DimStyle*)ptr.ToPointer(), doDelete, owner);
        }

		/// <summary>
		/// Same as the four-argument overload, but with no owner object.
		/// </summary>
		public static unsafe OnDimStyle WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
		{
			if( ptr == System.IntPtr.Zero )
				return null;

            if( isConst )
    			return new OnDimStyle((ON_DimStyle*)ptr.ToPointer(), null);

			return new OnDimStyle((ON_DimStyle*)ptr.ToPointer(), doDelete, null);
		}		

        /// <summary>
        /// Zeroes both typed pointers. Only the base class's pointers are left for the base Dispose
        /// to handle.
        /// </summary>
        private unsafe void ClearPointers()
        {
			m_ptr = (ON_DimStyle*)0;
			m_cptr = (ON_DimStyle*)0;
        }

		
		
		/// <summary>
		/// Dimension style name.
		/// </summary>
		public unsafe string m_dimstyle_name
		{
			// Reads the name by fixed byte offset into the native struct. These offsets only hold
			// for the exact native layout this code is built against, so every offset in the m_
			// properties has to change together if the layout changes.
			get
			{
				return (new string(Module1.ON_wString_Array((ON_wString*)((IntPtr)m_cptr+12))));
			}
		}
		
		/// <summary>
		/// Index of this dimension style in parent model's dimension style table.
		/// </summary>
		public unsafe int m_dimstyle_index
		{
			get
			{
				// The index is a 4-byte int at offset 16, directly after the name field at offset
				// 12.
				return (*(int*)((IntPtr)m_cptr+16));
			}
			set
			{
				// Field setters write raw memory and bypass the native Set methods. No validation
				// or side effects of those methods happen here.
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_dimstyle_index");
				*(int*)((IntPtr)pThis+16)= value;
			}
		}
		
		/// <summary>
		/// 0 for standard constructor, model's dimension style ID for
		/// models dimension styles.
		/// </summary>
        public unsafe System.Guid m_dimstyle_id
		{
			get
			{
				// The ID starts at offset 20 and takes 16 bytes, which ends at 36. The doubles
				// then begin at 40, an 8-byte aligned offset.
				return Module1.CopyFromON_UUID((_GUID*)((IntPtr)m_cptr+20));;
			}
		}
		
		/// <summary>
		/// distance from origin to start of
		/// extension line
		/// </summary>
		public unsafe double m_extextension
		{
			get
			{
				// Doubles sit every 8 bytes: 40, 48, 56, 64, 72, 80. After that the ints start at
				// 88.
				return (*(double*)((IntPtr)m_cptr+40));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_extextension");
				*(double*)((IntPtr)pThis+40)= value;
			}
		}
		
		/// <summary>
		/// distance from measured point to end
		/// of extension line.
		/// </summary>
		public unsafe double m_extoffset
		{
			get
			{
				return (*(double*)((IntPtr)m_cptr+48));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_extoffset");
				*(double*)((IntPtr)pThis+48)= value;
			}
		}
		
		/// <summary>
		/// length of arrow at end of dimension and
		/// leader line.
		/// </summary>
		public unsafe double m_arrowsize
		{
			get
			{
				return (*(double*)((IntPtr)m_cptr+56));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_arrowsize");
				*(double*)((IntPtr)pThis+56)= value;
			}
		}
		
		/// <summary>
		/// if zero, linear dimensions have no center mark.
		/// if positive, center mark is a cross.
		/// if negative, center mark is a lock.
		/// </summary>
		public unsafe double m_centermark
		{
			get
			{
				return (*(double*)((IntPtr)m_cptr+64));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_centermark");
				*(double*)((IntPtr)pThis+64)= value;
			}
		}
		
		/// <summary>
		/// distance from end of dimension line to text.
		/// </summary>
		public unsafe double m_textgap
		{
			get
			{
				return (*(double*)((IntPtr)m_cptr+72));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_textgap");
				*(double*)((IntPtr)pThis+72)= value;
			}
		}
		
		/// <summary>
		/// text height
		/// </summary>
		public unsafe double m_textheight
		{
			get
			{
				return (*(double*)((IntPtr)m_cptr+80));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_textheight");
				*(double*)((IntPtr)pThis+80)= value;
			}
		}
		
		/// <summary>
		/// justification of the normal to
		/// extension line lying text.
		/// </summary>
		public unsafe int m_textalign
		{
			get
			{
				// Ints are 4 bytes apart, 88 through 116. The next double, m_lengthfactor, sits at
				// 120, which is aligned to 8.
				return (*(int*)((IntPtr)m_cptr+88));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_textalign");
				*(int*)((IntPtr)pThis+88)= value;
			}
		}
		
		/// <summary>
		/// drawing type of arrowheads of lines
		/// and dimension lines
		/// </summary>
		public unsafe int m_arrowtype
		{
			get
			{
				return (*(int*)((IntPtr)m_cptr+92));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_arrowtype");
				*(int*)((IntPtr)pThis+92)= value;
			}
		}
		
		/// <summary>
		/// angular units.
		/// </summary>
		public unsafe int m_angularunits
		{
			get
			{
				return (*(int*)((IntPtr)m_cptr+96));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_angularunits");
				*(int*)((IntPtr)pThis+96)= value;
			}
		}
		
		/// <summary>
		/// length display mode.
		/// </summary>
		public unsafe int m_lengthformat
		{
			get
			{
				return (*(int*)((IntPtr)m_cptr+100));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_lengthformat");
				*(int*)((IntPtr)pThis+100)= value;
			}
		}
		
		/// <summary>
		/// angle display mode.
		/// </summary>
		public unsafe int m_angleformat
		{
			get
			{
				return (*(int*)((IntPtr)m_cptr+104));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_angleformat");
				*(int*)((IntPtr)pThis+104)= value;
			}
		}
		
		/// <summary>
		/// angle display resolution.
		/// </summary>
		public unsafe int m_angleresolution
		{
			get
			{
				return (*(int*)((IntPtr)m_cptr+108));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_angleresolution");
				*(int*)((IntPtr)pThis+108)= value;
			}
		}
		
		/// <summary>
		/// length display resolution.
		/// </summary>
		public unsafe int m_lengthresolution
		{
			get
			{
				return (*(int*)((IntPtr)m_cptr+112));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_lengthresolution");
				*(int*)((IntPtr)pThis+112)= value;
			}
		}
		
		/// <summary>
		/// font index
		/// </summary>
		public unsafe int m_fontindex
		{
			get
			{
				return (*(int*)((IntPtr)m_cptr+116));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_fontindex");
				*(int*)((IntPtr)pThis+116)= value;
			}
		}
		
		/// <summary>
		/// primary lengths are multiplied by this
		/// amount before they are converted into text.
		/// </summary>
		public unsafe double m_lengthfactor
		{
			get
			{
				return (*(double*)((IntPtr)m_cptr+120));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_lengthfactor");
				*(double*)((IntPtr)pThis+120)= value;
			}
		}
		
		/// <summary>
		/// If true, lengths are displayed in inches and millimeters.
		/// If false, ihe primary units are used.
		/// </summary>
		public unsafe bool m_bAlternate
		{
			// U1 marshalling keeps the bool as a single byte, matching the one-byte native C++
			// bool.
			[return: MarshalAs(UnmanagedType.U1)]
			get
			{
				// Reads one byte and treats any nonzero value as true, so values other than 0 or 1
				// written natively still read as true.
				return (*(byte*)((IntPtr)m_cptr+128)) != 0;
			}
			[param: MarshalAs(UnmanagedType.U1)]
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_bAlternate");
				*(bool*)((IntPtr)pThis+128)= value;
			}
		}
		
		/// <summary>
		/// If dimenion is alternate scale, then this factor is the
		/// ratio between alternate length display (say inches)
		/// and primary length display (say millimeters).
		/// </summary>
		public unsafe double m_alternate_lengthfactor
		{
			get
			{
				return (*(double*)((IntPtr)m_cptr+136));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_alternate_lengthfactor");
				*(double*)((IntPtr)pThis+136)= value;
			}
		}
		
		/// <summary>
		/// alternate length display mode
		/// </summary>
		public unsafe int m_alternate_lengthformat
		{
			get
			{
				return (*(int*)((IntPtr)m_cptr+144));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_alternate_lengthformat");
				*(int*)((IntPtr)pThis+144)= value;
			}
		}
		
		/// <summary>
		/// alternate length display resolution
		/// </summary>
		public unsafe int m_alternate_lengthresolution
		{
			get
			{
				return (*(int*)((IntPtr)m_cptr+148));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_alternate_lengthresolution");
				*(int*)((IntPtr)pThis+148)= value;
			}
		}
		
		/// <summary>
		/// alternate angle display mode
		/// </summary>
		public unsafe int m_alternate_angleformat
		{
			get
			{
				return (*(int*)((IntPtr)m_cptr+152));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_alternate_angleformat");
				*(int*)((IntPtr)pThis+152)= value;
			}
		}
		
		/// <summary>
		/// alternate angle display resolution
		/// </summary>
		public unsafe int m_alternate_angleresolution
		{
			get
			{
				return (*(int*)((IntPtr)m_cptr+156));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_alternate_angleresolution");
				*(int*)((IntPtr)pThis+156)= value;
			}
		}
		
		/// <summary>
		/// user defined text displayed before all lengths
		/// </summary>
		public unsafe string m_prefix
		{
			get
			{
				// Prefix, suffix and the alternate forms are 4-byte string handles at 160, 164,
				// 168 and 172. They have no setters here, so they can only be read through these
				// fields.
				return (new string(Module1.ON_wString_Array((ON_wString*)((IntPtr)m_cptr+160))));
			}
		}
		
		/// <summary>
		/// user defined text displayed after all lengths
		/// </summary>
		public unsafe string m_suffix
		{
			get
			{
				return (new string(Module1.ON_wString_Array((ON_wString*)((IntPtr)m_cptr+164))));
			}
		}
		
		/// <summary>
		/// user defined text displayed before all angles
		/// </summary>
		public unsafe string m_alternate_prefix
		{
			get
			{
				return (new string(Module1.ON_wString_Array((ON_wString*)((IntPtr)m_cptr+168))));
			}
		}
		
		/// <summary>
		/// user defined text displayed after all lengths
		/// </summary>
		public unsafe string m_alternate_suffix
		{
			get
			{
				return (new string(Module1.ON_wString_Array((ON_wString*)((IntPtr)m_cptr+172))));
			}
		}
		
		/// <summary>
		/// bit field that indicates which fields contain valid information.
		/// </summary>
		public unsafe uint m_valid
		{
			get
			{
				// Reinterprets the signed int as uint, so bit 31 comes back as a large positive
				// value instead of a negative one.
				return (uint)((*(int*)((IntPtr)m_cptr+176)));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_valid");
				*(int*)((IntPtr)pThis+176)= (int)value;
			}
		}
		
		/// <summary>
		/// Distance from end of dimension line to end of extension line.
		/// </summary>
        public unsafe double m_dimextension
		{
			get
			{
				// After m_valid at 176, the layout resumes at 184, the next 8-byte boundary.
				return (*(double*)((IntPtr)m_cptr+184));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_dimextension");
				*(double*)((IntPtr)pThis+184)= value;
			}
		}
		
		/// <summary>
		/// length of arrow at end of leader line.
		/// </summary>
        public unsafe double m_leaderarrowsize
		{
			get
			{
				return (*(double*)((IntPtr)m_cptr+192));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_leaderarrowsize");
				*(double*)((IntPtr)pThis+192)= value;
			}
		}
		
		/// <summary>
		/// drawing type of arrowheads at ends of leader lines
		/// </summary>
        public unsafe int m_leaderarrowtype
		{
			get
			{
				return (*(int*)((IntPtr)m_cptr+200));
			}
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_leaderarrowtype");
				*(int*)((IntPtr)pThis+200)= value;
			}
		}
		
		/// <summary>
		/// if true, the extension line at the text/leader end of the dimension line is suppressed.
		/// </summary>
        public unsafe bool m_bSuppressExtension1
		{
			[return: MarshalAs(UnmanagedType.U1)]
			get
			{
				// The two suppress flags are adjacent single bytes at 204 and 205.
				return (*(byte*)((IntPtr)m_cptr+204)) != 0;
			}
			[param: MarshalAs(UnmanagedType.U1)]
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_bSuppressExtension1");
				*(bool*)((IntPtr)pThis+204)= value;
			}
		}
		
		/// <summary>
		/// if true, the second extension line is suppressed.
		/// </summary>
        public unsafe bool m_bSuppressExtension2
		{
			[return: MarshalAs(UnmanagedType.U1)]
			get
			{
				return (*(byte*)((IntPtr)m_cptr+205)) != 0;
			}
			[param: MarshalAs(UnmanagedType.U1)]
			set
			{
				ON_DimStyle* pThis = m_ptr;
				if( null == pThis)
					throw new ConstException("OnDimStyle", "property_m_bSuppressExtension2");
				*(bool*)((IntPtr)pThis+205)= value;
			}
		}
		
		/// <summary>
		/// Destroys the dimension style without taking memory management or linking into consideration.
		/// </summary>
        public unsafe void   EmergencyDestroy()
        {
			// Destroys the native object without regard to ownership. Afterwards this wrapper
			// still holds its pointers, so any later use touches destroyed memory.
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "EmergencyDestroy");

			Module1.ON_DimStyle_EmergencyDestroy(pThis);
        }

		/// <summary>
		/// Dimension style name.
		/// </summary>
		public unsafe string Name()
		{
			// The method form reads through native accessors instead of raw offsets. Each getter
			// below pairs with the field of the same name above it.
			return(new string(Module1.ON_DimStyle_Name(m_cptr)));
		}
		
		/// <summary>
		/// Index of this dimension style in parent model's dimension style table.
		/// </summary>
        public unsafe void   SetIndex(int arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetIndex");

			Module1.ON_DimStyle_SetIndex(pThis, arg1);
        }
		
		/// <summary>
		/// Index of this dimension style in parent model's dimension style table.
		/// </summary>
		public unsafe int Index()
		{
			return Module1.ON_DimStyle_Index(m_cptr);
		}
		
		/// <summary>
		/// Set dimension style to default values.
		/// </summary>
        public unsafe void   SetDefaults()
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetDefaults");

			Module1.ON_DimStyle_SetDefaults(pThis);
        }

		/// <summary>
		/// distance from origin to start of
		/// extension line
		/// </summary>
		public unsafe double ExtExtension()
		{
			return Module1.ON_DimStyle_ExtExtension(m_cptr);
		}
		
		/// <summary>
		/// distance from origin to start of
		/// extension line
		/// </summary>
        public unsafe void   SetExtExtension(double arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetExtExtension");

			Module1.ON_DimStyle_SetExtExtension(pThis, arg1);
        }
		
		/// <summary>
		/// distance from measured point to end
		/// of extension line.
		/// </summary>
		public unsafe double ExtOffset()
		{
			return Module1.ON_DimStyle_ExtOffset(m_cptr);
		}
		
		/// <summary>
		/// distance from measured point to end
		/// of extension line.
		/// </summary>
        public unsafe void   SetExtOffset(double arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetExtOffset");

			Module1.ON_DimStyle_SetExtOffset(pThis, arg1);
        }
		
		/// <summary>
		/// length of arrow at end of dimension and
		/// leader line.
		/// </summary>
		public unsafe double ArrowSize()
		{
			return Module1.ON_DimStyle_ArrowSize(m_cptr);
		}
		
		/// <summary>
		/// length of arrow at end of dimension and
		/// leader line.
		/// </summary>
        public unsafe void   SetArrowSize(double arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetArrowSize");

			Module1.ON_DimStyle_SetArrowSize(pThis, arg1);
        }
		
		/// <summary>
		/// length of arrow at end of leader line.
		/// </summary>
		public unsafe double LeaderArrowSize()
		{
			return Module1.ON_DimStyle_LeaderArrowSize(m_cptr);
		}
		
		/// <summary>
		/// length of arrow at end of leader line.
		/// </summary>
        public unsafe void   SetLeaderArrowSize(double arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetLeaderArrowSize");

			Module1.ON_DimStyle_SetLeaderArrowSize(pThis, arg1);
        }
		
		/// <summary>
		/// if zero, linear dimensions have no center mark.
		/// if positive, center mark is a cross.
		/// if negative, center mark is a lock.
		/// </summary>
		public unsafe double CenterMark()
		{
			return Module1.ON_DimStyle_CenterMark(m_cptr);
		}
		
		/// <summary>
		/// if zero, linear dimensions have no center mark.
		/// if positive, center mark is a cross.
		/// if negative, center mark is a lock.
		/// </summary>
        public unsafe void   SetCenterMark(double arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetCenterMark");

			Module1.ON_DimStyle_SetCenterMark(pThis, arg1);
        }
		
		/// <summary>
		/// justification of the normal to
		/// extension line lying text.
		/// </summary>
		public unsafe int TextAlignment()
		{
			return Module1.ON_DimStyle_TextAlignment(m_cptr);
		}
		
		/// <summary>
		/// justification of the normal to
		/// extension line lying text.
		/// </summary>
        public unsafe void   SetTextAlignment(OnEnumerations.eTextDisplayMode arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetTextAlignment");

			// The managed enum is cast by numeric value, so the managed and native enums must keep
			// the same numbering.
			Module1.ON_DimStyle_SetTextAlignment(pThis, (ON.eTextDisplayMode)arg1);
        }
		
		/// <summary>
		/// drawing type of arrowheads of lines
		/// and dimension lines
		/// </summary>
		public unsafe int ArrowType()
		{
			return Module1.ON_DimStyle_ArrowType(m_cptr);
		}
		
		/// <summary>
		/// drawing type of arrowheads of lines
		/// and dimension lines
		/// </summary>
        public unsafe void   SetArrowType(IOnDimStyle.eArrowType arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetArrowType");

			// The arrow type is cast by numeric value into the native enum, so both must keep
			// matching values.
			Module1.ON_DimStyle_SetArrowType(pThis, (ON_DimStyle.eArrowType)arg1);
        }
		
		/// <summary>
		/// drawing type of arrowheads at ends of leader lines
		/// </summary>
		public unsafe int LeaderArrowType()
		{
			return Module1.ON_DimStyle_LeaderArrowType(m_cptr);
		}
		
		/// <summary>
		/// drawing type of arrowheads at ends of leader lines
		/// </summary>
        public unsafe void   SetLeaderArrowType(IOnDimStyle.eArrowType arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetLeaderArrowType");

			Module1.ON_DimStyle_SetLeaderArrowType(pThis, (ON_DimStyle.eArrowType)arg1);
        }
		
		/// <summary>
		/// angular units.
		/// </summary>
		public unsafe int AngularUnits()
		{
			return Module1.ON_DimStyle_AngularUnits(m_cptr);
		}
		
		/// <summary>
		/// angular units.
		/// </summary>
        public unsafe void   SetAngularUnits(int arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetAngularUnits");

			Module1.ON_DimStyle_SetAngularUnits(pThis, arg1);
        }
		
		/// <summary>
		/// length display mode.
		/// </summary>
		public unsafe int LengthFormat()
		{
			return Module1.ON_DimStyle_LengthFormat(m_cptr);
		}
		
		/// <summary>
		/// length display mode.
		/// </summary>
        public unsafe void   SetLengthFormat(int arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetLengthFormat");

			Module1.ON_DimStyle_SetLengthFormat(pThis, arg1);
        }
		
		/// <summary>
		/// angle display mode.
		/// </summary>
		public unsafe int AngleFormat()
		{
			return Module1.ON_DimStyle_AngleFormat(m_cptr);
		}
		
		/// <summary>
		/// angle display mode.
		/// </summary>
        public unsafe void   SetAngleFormat(int arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetAngleFormat");

			Module1.ON_DimStyle_SetAngleFormat(pThis, arg1);
        }
		
		/// <summary>
		/// length display resolution.
		/// </summary>
		public unsafe int LengthResolution()
		{
			return Module1.ON_DimStyle_LengthResolution(m_cptr);
		}
		
		/// <summary>
		/// length display resolution.
		/// </summary>
        public unsafe void   SetLengthResolution(int arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetLengthResolution");

			Module1.ON_DimStyle_SetLengthResolution(pThis, arg1);
        }
		
		/// <summary>
		/// angle display resolution.
		/// </summary>
		public unsafe int AngleResolution()
		{
			return Module1.ON_DimStyle_AngleResolution(m_cptr);
		}
		
		/// <summary>
		/// angle display resolution.
		/// </summary>
        public unsafe void   SetAngleResolution(int arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetAngleResolution");

			Module1.ON_DimStyle_SetAngleResolution(pThis, arg1);
        }
		
		/// <summary>
		/// font index
		/// </summary>
		public unsafe int FontIndex()
		{
			// FontIndex has no setter method. Writes go only through the m_fontindex field.
			return Module1.ON_DimStyle_FontIndex(m_cptr);
		}
		
		/// <summary>
		/// distance from end of dimension line to text.
		/// </summary>
		public unsafe double TextGap()
		{
			return Module1.ON_DimStyle_TextGap(m_cptr);
		}
		
		/// <summary>
		/// distance from end of dimension line to text.
		/// </summary>
        public unsafe void   SetTextGap(double gap)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetTextGap");

			Module1.ON_DimStyle_SetTextGap(pThis, gap);
        }
		
		/// <summary>
		/// text height
		/// </summary>
		public unsafe double TextHeight()
		{
			return Module1.ON_DimStyle_TextHeight(m_cptr);
		}
		
		/// <summary>
		/// text height
		/// </summary>
        public unsafe void   SetTextHeight(double height)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetTextHeight");

			Module1.ON_DimStyle_SetTextHeight(pThis, height);
        }
		
		/// <summary>
		/// primary lengths are multiplied by this
		/// amount before they are converted into text.
		/// </summary>
		public unsafe double LengthFactor()
		{
			return Module1.ON_DimStyle_LengthFactor(m_cptr);
		}
		
		/// <summary>
		/// primary lengths are multiplied by this
		/// amount before they are converted into text.
		/// </summary>
        public unsafe void   SetLengthactor(double arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetLengthactor");

			Module1.ON_DimStyle_SetLengthactor(pThis, arg1);
        }
		
		/// <summary>
		/// If true, lengths are displayed in inches and millimeters.
		/// If false, ihe primary units are used.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Alternate()
		{
			return Module1.ON_DimStyle_Alternate(m_cptr);
		}
		
		/// <summary>
		/// If true, lengths are displayed in inches and millimeters.
		/// If false, ihe primary units are used.
		/// </summary>
                public unsafe void   SetAlternate([MarshalAs(UnmanagedType.U1)] bool arg1)
                {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetAlternate");

			Module1.ON_DimStyle_SetAlternate(pThis, arg1);
        }
		
		/// <summary>
		/// If dimenion is alternate scale, then this factor is the
		/// ratio between alternate length display (say inches)
		/// and primary length display (say millimeters).
		/// </summary>
		public unsafe double AlternateLengthFactor()
		{
			return Module1.ON_DimStyle_AlternateLengthFactor(m_cptr);
		}
		
		/// <summary>
		/// If dimenion is alternate scale, then this factor is the
		/// ratio between alternate length display (say inches)
		/// and primary length display (say millimeters).
		/// </summary>
        public unsafe void   SetAlternateLengthactor(double arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetAlternateLengthactor");

			Module1.ON_DimStyle_SetAlternateLengthactor(pThis, arg1);
        }
		
		/// <summary>
		/// alternate length display mode
		/// </summary>
		public unsafe int AlternateLengthFormat()
		{
			return Module1.ON_DimStyle_AlternateLengthFormat(m_cptr);
		}
		
		/// <summary>
		/// alternate length display mode
		/// </summary>
        public unsafe void   SetAlternateLengthFormat(int arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetAlternateLengthFormat");

			Module1.ON_DimStyle_SetAlternateLengthFormat(pThis, arg1);
        }
		
		/// <summary>
		/// alternate length display resolution
		/// </summary>
		public unsafe int AlternateLengthResolution()
		{
			return Module1.ON_DimStyle_AlternateLengthResolution(m_cptr);
		}
		
		/// <summary>
		/// alternate length display resolution
		/// </summary>
        public unsafe void   SetAlternateLengthResolution(int arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetAlternateLengthResolution");

			Module1.ON_DimStyle_SetAlternateLengthResolution(pThis, arg1);
        }
		
		/// <summary>
		/// alternate angle display mode
		/// </summary>
		public unsafe int AlternateAngleFormat()
		{
			return Module1.ON_DimStyle_AlternateAngleFormat(m_cptr);
		}
		
		/// <summary>
		/// alternate angle display mode
		/// </summary>
        public unsafe void   SetAlternateAngleFormat(int arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetAlternateAngleFormat");

			Module1.ON_DimStyle_SetAlternateAngleFormat(pThis, arg1);
        }
		
		/// <summary>
		/// alternate angle display resolution
		/// </summary>
		public unsafe int AlternateAngleResolution()
		{
			return Module1.ON_DimStyle_AlternateAngleResolution(m_cptr);
		}
		
		/// <summary>
		/// alternate angle display resolution
		/// </summary>
        public unsafe void   SetAlternateAngleResolution(int arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetAlternateAngleResolution");

			Module1.ON_DimStyle_SetAlternateAngleResolution(pThis, arg1);
        }
		
		/// <summary>
		/// user defined text displayed before all lengths
		/// </summary>
		public unsafe string Prefix()
		{
			return(new string(Module1.ON_DimStyle_Prefix(m_cptr)));
		}
		
		/// <summary>
		/// user defined text displayed after all lengths
		/// </summary>
		public unsafe string Suffix()
		{
			return(new string(Module1.ON_DimStyle_Suffix(m_cptr)));
		}
		
		/// <summary>
		/// user defined text displayed before all angles
		/// </summary>
		public unsafe string AlternatePrefix()
		{
			return(new string(Module1.ON_DimStyle_AlternatePrefix(m_cptr)));
		}
		
		/// <summary>
		/// user defined text displayed after all lengths
		/// </summary>
		public unsafe string AlternateSuffix()
		{
			return(new string(Module1.ON_DimStyle_AlternateSuffix(m_cptr)));
		}
		
		/// <summary>
		/// if true, the extension line at the text/leader end of the dimension line is suppressed.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool SuppressExtension1()
		{
			return Module1.ON_DimStyle_SuppressExtension1(m_cptr);
		}
		
		/// <summary>
		/// if true, the extension line at the text/leader end of the dimension line is suppressed.
		/// </summary>
                public unsafe void   SetSuppressExtension1([MarshalAs(UnmanagedType.U1)] bool arg1)
                {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetSuppressExtension1");

			Module1.ON_DimStyle_SetSuppressExtension1(pThis, arg1);
        }
		
		/// <summary>
		/// if true, the second extension line is suppressed.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool SuppressExtension2()
		{
			return Module1.ON_DimStyle_SuppressExtension2(m_cptr);
		}
		
		/// <summary>
		/// if true, the second extension line is suppressed.
		/// </summary>
                public unsafe void   SetSuppressExtension2([MarshalAs(UnmanagedType.U1)] bool arg1)
                {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetSuppressExtension2");

			Module1.ON_DimStyle_SetSuppressExtension2(pThis, arg1);
        }
		
		/// <summary>
		/// Copy values of valid fields from source to this.  If a field is not
		/// valid in the source, the corresponding field in this will be unchanged.
		/// </summary>
        public unsafe void   Composite(IOnDimStyle arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "Composite");

			// The hard cast throws InvalidCastException for any IOnDimStyle that is not an
			// OnDimStyle. A null arg1 throws NullReferenceException when m_cptr is read.
			OnDimStyle _arg1 = (OnDimStyle)arg1;


			// The source is read only through its const pointer, so a read-only wrapper works as
			// the source.
			Module1.ON_DimStyle_Composite(pThis, _arg1.m_cptr);
        }
		
		/// <summary>
		/// Mark a field as invalid.
		/// </summary>
        public unsafe void   InvalidateField(IOnDimStyle.eField field)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "InvalidateField");

			// The field enum is mapped to the native enum by value, so both must share the same
			// numbering.
			Module1.ON_DimStyle_InvalidateField(pThis, (ON_DimStyle.eField)field);
        }
		
		/// <summary>
		/// Mark all fields as invalid.
		/// </summary>
        public unsafe void   InvalidateAllFields()
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "InvalidateAllFields");

			Module1.ON_DimStyle_InvalidateAllFields(pThis);
        }
		
		/// <summary>
		/// Mark a field as valid.
		/// </summary>
        public unsafe void   ValidateField(IOnDimStyle.eField field)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "ValidateField");

			Module1.ON_DimStyle_ValidateField(pThis, (ON_DimStyle.eField)field);
        }
		
		/// <summary>
		/// Tests to see if a field contains valid information.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool IsFieldValid(IOnDimStyle.eField arg1)
		{
			return Module1.ON_DimStyle_IsFieldValid(m_cptr, (ON_DimStyle.eField)arg1);
		}
		
		/// <summary>
		/// Distance from end of dimension line to end of extension line.
		/// </summary>
		public unsafe double DimExtension()
		{
			return Module1.ON_DimStyle_DimExtension(m_cptr);
		}
		
		/// <summary>
		/// Distance from end of dimension line to end of extension line.
		/// </summary>
        public unsafe void   SetDimExtension(double arg1)
        {
			ON_DimStyle* pThis = m_ptr;

			if( null == pThis)
				throw new ConstException("OnDimStyle", "SetDimExtension");

			Module1.ON_DimStyle_SetDimExtension(pThis, arg1);
        }
		
		public unsafe OnDimStyle Duplicate()
		{
			// The copy is a new native object, so the wrapper is created with delete enabled and
			// no owner, and it takes responsibility for freeing the copy. A null result returns
			// null.
			ON_DimStyle* rc = Module1.ON_DimStyle_Duplicate(m_cptr);
			if(null == rc)
				return null;
			return new OnDimStyle(rc, true, null);
		}

		/// <overloads>
		/// Converts an OnObject to an OnDimStyle.  This uses the C++ operator dynamic_cast to do the conversion.
		/// </overloads>
		public static unsafe OnDimStyle Cast(OnObject from)
		{
			// Uses the writable pointer, so a const source yields null. The result wraps the same
			// native object without taking ownership and keeps from as the owner so it stays
			// alive.
			ON_DimStyle* rc = Module1.ON_DimStyle_Cast(from.m_ptr);
			if(null == rc)
				return null;
			return new OnDimStyle(rc, false, from);
		}

		/// <summary>
		/// Converts an OnObject to an OnDimStyle.  This uses the C++ operator dynamic_cast to do the conversion.
		/// </summary>
        public static unsafe IOnDimStyle ConstCast(IOnObject from)
		{
			// Uses the const pointer, so this works for read-only sources. The returned wrapper is
			// read-only and refers to from's object. The hard cast throws if from is not an
			// OnObject.
			ON_DimStyle* rc = Module1.ON_DimStyle_ConstCast(((OnObject)from).m_cptr);
			if(null == rc)
				return null;
			return new OnDimStyle(rc, (object)from);
        }

        /// <summary>
        /// Dispose(true) clears both native pointers before the base class runs, and the finally
        /// block makes sure the base dispose happens even if clearing throws. The finalizer path
        /// (false) leaves the pointers alone and only calls the base.
        /// </summary>
        protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool a)
        {
            if (a)
            {
				try
				{
					// Once cleared, every setter and mutating method on this wrapper throws
					// ConstException. Getters would dereference a null pointer, so nothing should
					// be called on the wrapper after Dispose.
					ClearPointers();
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

		public unsafe void GetName(ref string arg1)
		{
			Module1.ON_DimStyle_GetName(m_cptr, ref arg1);
		}

		public unsafe void GetPrefix(ref string arg1)
		{
			Module1.ON_DimStyle_GetPrefix(m_cptr, ref arg1);
		}

		public unsafe void GetSuffix(ref string arg1)
		{
			Module1.ON_DimStyle_GetSuffix(m_cptr, ref arg1);
		}

		public unsafe void GetAlternatePrefix(ref string arg1)
		{
			Module1.ON_DimStyle_GetAlternatePrefix(m_cptr, ref arg1);
		}

		public unsafe void GetAlternateSuffix(ref string arg1)
		{
			Module1.ON_DimStyle_GetAlternateSuffix(m_cptr, ref arg1);
		}
	}
}
