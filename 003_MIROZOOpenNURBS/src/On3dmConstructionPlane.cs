using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
	/// <summary>
	/// Definition of a Rhino construction plane
	/// </summary>
	public class On3dmConstructionPlane : IOn3dmConstructionPlane, IDisposable {
	/// <summary>
	/// Same pointer, ownership and disposal scheme as the grid-defaults wrapper: m_cptr for reads,
	/// m_ptr for writes, and m_bDoDelete for freeing.
	/// </summary>
	internal unsafe ON_3dmConstructionPlane* m_ptr;
	internal unsafe ON_3dmConstructionPlane* m_cptr;
	internal Object m_pOwnerObject;
	internal bool m_bDoDelete;
	/// <summary>
	/// default constructor.
	/// </summary>
	public unsafe On3dmConstructionPlane() {
		m_bDoDelete = true;
		ON_3dmConstructionPlane* s;
		// The native layout spans 160 bytes: the plane occupies the first 128, followed by the
		// grid fields from 128 and the name string at 156.
		ON_3dmConstructionPlane* tmp = (ON_3dmConstructionPlane*)(onmarshal.C__new(160));
		bool success = false;
		try {
			if (tmp != null) {
				s = onmarshal.C__ctor_ON_3dmConstructionPlane(tmp);
				success = true;
			}
			else
				s = null;
			success = true;
		}
		finally { if (!success) onmarshal.C__delete((IntPtr)tmp); }
		m_ptr = s;
		m_cptr = s;}

		/// <summary>
		/// Copy constructor
		/// </summary>
		/// <param name="other"> source object to copy</param>
		public unsafe On3dmConstructionPlane(IOn3dmConstructionPlane other){
		On3dmConstructionPlane _other = (On3dmConstructionPlane)(other);
		m_bDoDelete = true;
		ON_3dmConstructionPlane* s;
		ON_3dmConstructionPlane* _other_p = (_other).m_cptr;
		ON_3dmConstructionPlane* tmp = (ON_3dmConstructionPlane*)(onmarshal.C__new(160));
		bool success = false;
		try {
			if (tmp != null) {
				// The native copy constructor is responsible for the plane and the name string, so
				// no field is copied on the managed side.
				s = onmarshal.C__ctor_ON_3dmConstructionPlane__ON_3dmConstructionPlane(tmp, _other_p);
				success = true;
			}
			else
				s = null;
			success = true;
		}
		finally { if (!success) onmarshal.C__delete((IntPtr)tmp); }
		m_ptr = s;
		m_cptr = s;}

		/// <summary>
		/// Internal use only
		/// </summary>
		/// <param name="s"> </param>
		protected unsafe On3dmConstructionPlane(ValueType s){
		m_ptr=null;
		m_cptr=null;}

		/// <summary>
		/// Internal use only
		/// </summary>
		/// <param name="ptr"> </param>
		/// <param name="owner"> </param>
		internal unsafe On3dmConstructionPlane(ON_3dmConstructionPlane* ptr, Object owner){
		m_cptr=ptr;
		m_ptr=null;
		m_bDoDelete=false;
		m_pOwnerObject=(object)(owner);}

		/// <summary>
		/// Internal use only
		/// </summary>
		/// <param name="ptr"> </param>
		/// <param name="handleDelete"> </param>
		internal unsafe On3dmConstructionPlane(ON_3dmConstructionPlane* ptr, bool handleDelete){
		m_bDoDelete=handleDelete;
		m_ptr=ptr;
		m_cptr=ptr;
		m_pOwnerObject=(object)null;}

		/// <summary>
		/// Internal use only
		/// </summary>
		/// <param name="ptr"> </param>
		/// <param name="handleDelete"> </param>
		/// <param name="owner"> </param>
		internal unsafe On3dmConstructionPlane(ON_3dmConstructionPlane* ptr, bool handleDelete, object owner){
		m_bDoDelete=handleDelete;
		m_ptr=ptr;
		m_cptr=ptr;
		m_pOwnerObject=owner;}

		/// <summary>
		/// Internal use only
		/// </summary>
		internal virtual void ReleaseOwnership(){
		m_bDoDelete=false;}

		/// <summary>
		/// Internal use only
		/// </summary>
		/// <param name="cptr"> </param>
		/// <param name="ptr"> </param>
		internal unsafe void SetPointers(ON_3dmConstructionPlane* cptr, ON_3dmConstructionPlane* ptr){
		m_cptr=cptr;
		m_ptr=ptr;}

		/// <summary>
		/// Internal use only
		/// </summary>
		/// <param name="on"> </param>
		protected void SetDoDeleteFlag(bool on){
		m_bDoDelete=on;}

		/// <summary>
		/// Internal use only
		/// </summary>
		/// <param name="ptr"> </param>
		/// <param name="bConstOnly"> </param>
		/// <returns> </returns>
		protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly){
		if(((IntPtr)m_cptr==IntPtr.Zero)&&((IntPtr)m_ptr==IntPtr.Zero)&&(ptr!=IntPtr.Zero)){
			m_cptr=(ON_3dmConstructionPlane*)((void*)ptr);
			if(!bConstOnly)
				m_ptr=(ON_3dmConstructionPlane*)((void*)ptr);
			return true;
		}
		return false;}

		/// <summary>
		/// Internal use only
		/// </summary>
		/// <param name="owner"> </param>
		protected void SetOwnerReference(object owner){
		m_pOwnerObject=owner;}

		/// <summary>
		/// Used by other internal classes to access the internal runtime pointer.
		/// </summary>
		/// <returns> </returns>
		public unsafe IntPtr InternalPointer{
			get { IntPtr IntPtr_return_value = new IntPtr((void*)m_cptr); 
			return IntPtr_return_value; }
		}

		private unsafe void DisposeNative() {
		unsafe { ON_3dmConstructionPlane* ptr = m_ptr;
		if( (IntPtr)ptr != IntPtr.Zero && m_bDoDelete==true && !onmarshal.g_InShutDown ) {
			ON_3dmConstructionPlane* newPtr = ptr;
			// The native deconstruction releases the name string's storage before C__delete frees
			// the 160-byte block; deleting without it would leak that storage.
			onmarshal.C__static_On3dmConstructionPlane_DeConstruction( newPtr );
			onmarshal.C__delete( (IntPtr)newPtr );
		}
	}
	m_bDoDelete=false;
	m_ptr=null;
	m_cptr = null;
	GC.SuppressFinalize(this); }

		private unsafe void FinalizeNative() {
		unsafe { ON_3dmConstructionPlane* ptr = m_ptr;
		if( (IntPtr)ptr != IntPtr.Zero && m_bDoDelete==true && !onmarshal.g_InShutDown ) {
			ON_3dmConstructionPlane* newPtr = ptr;
			onmarshal.C__static_On3dmConstructionPlane_DeConstruction( newPtr );
			onmarshal.C__delete( (IntPtr)newPtr );
		}
	}
	m_bDoDelete=false;
	m_ptr=null;
	m_cptr = null; }

	/// <summary>
	/// Internal use only
	/// </summary>
	protected virtual void Dispose(bool disposing)
	{
		if(disposing) { 
			DisposeNative(); 
		}
		else
		{
			FinalizeNative();
		}
	}

	/// <summary>
	/// Releases the native object
	/// </summary>
	public void Dispose()
	{
		Dispose(true);
		GC.SuppressFinalize(this);
	}


	/// <summary>
	/// Internal use only
	/// </summary>
	/// <param name="ptr"> </param>
	/// <param name="isConst"> </param>
	/// <param name="doDelete"> </param>
	/// <param name="owner"> </param>
	/// <returns> </returns>
	public unsafe static On3dmConstructionPlane WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner){
		if(ptr==IntPtr.Zero)
			return null;
		if(isConst)
			return new On3dmConstructionPlane((ON_3dmConstructionPlane*)(ptr.ToPointer()), owner);
		return new On3dmConstructionPlane((ON_3dmConstructionPlane*)(ptr.ToPointer()), doDelete, owner);
	}

	/// <summary>
	/// Internal use only
	/// </summary>
	/// <param name="ptr"> </param>
	/// <param name="isConst"> </param>
	/// <param name="doDelete"> </param>
	/// <returns> </returns>
	public unsafe static On3dmConstructionPlane WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete){
		if(ptr==IntPtr.Zero)
			return null;
		if(isConst)
			return new On3dmConstructionPlane((ON_3dmConstructionPlane*)(ptr.ToPointer()), (object)null);
		return new On3dmConstructionPlane((ON_3dmConstructionPlane*)(ptr.ToPointer()), doDelete, null);
	}

	unsafe IOnPlane IOn3dmConstructionPlane.m_plane{
		// Returns a const view that aliases this object's first 128 bytes and holds a reference to
		// this wrapper, so it stays valid only while this wrapper is undisposed.
		get { OnPlane OnPlane_return_value = new OnPlane((ON_Plane*)(m_cptr), this);
			return  OnPlane_return_value; }
	}

	/// <summary>
	/// The construction plane definition. The origin of this plane is the plane's point of rotation. <para>
	/// Access is: R/O </para>
	/// </summary>
	public unsafe OnPlane
		m_plane{
			// With a writable pointer, the plane wrapper is writable too but never frees the
			// memory (handleDelete false). Otherwise it falls back to a const view.
			get {ON_3dmConstructionPlane* ptr = m_ptr;
	if ((IntPtr)ptr == IntPtr.Zero)
	return new OnPlane((ON_Plane*)(m_cptr), this);
			return new OnPlane((ON_Plane*)(ptr), false, this);
		}
	}

	/// <summary>
	/// default shortest distance between grid lines (must be &gt; 0) <para>
	/// Access is: R/W </para>
	/// </summary>
	public unsafe double
		m_grid_spacing{
			// The same grid fields as the defaults class, shifted by 128: spacing at 128, snap at
			// 136, line count at 144, and thick frequency at 148.
			get { double double_return_value  = *((double*)((IntPtr)m_cptr+128));
			return  double_return_value; }
			set {ON_3dmConstructionPlane* ptr = m_ptr;
	                              if ((IntPtr)ptr == IntPtr.Zero)
	                                 throw new ConstException( "On3dmConstructionPlane", "property_m_grid_spacing" );
	                              *((double*)((IntPtr)ptr+128)) = value; }
	}

	/// <summary>
	/// default snap spacing <para>
	/// Access is: R/W </para>
	/// </summary>
	public unsafe double
		m_snap_spacing{
			get { double double_return_value  = *((double*)((IntPtr)m_cptr+136));
			return  double_return_value; }
			set {ON_3dmConstructionPlane* ptr = m_ptr;
	                              if ((IntPtr)ptr == IntPtr.Zero)
	                                 throw new ConstException( "On3dmConstructionPlane", "property_m_snap_spacing" );
	                              *((double*)((IntPtr)ptr+136)) = value; }
	}

	/// <summary>
	/// default number of lines in grid <para>
	/// Access is: R/W </para>
	/// </summary>
	public unsafe Int32
		m_grid_line_count{
			get { Int32 Int32_return_value  = *((Int32*)((IntPtr)m_cptr+144));
			return  Int32_return_value; }
			set {ON_3dmConstructionPlane* ptr = m_ptr;
	                              if ((IntPtr)ptr == IntPtr.Zero)
	                                 throw new ConstException( "On3dmConstructionPlane", "property_m_grid_line_count" );
	                              *((Int32*)((IntPtr)ptr+144)) = value; }
	}

	/// <summary>
	/// default frequency for thick grid lines <para>
	/// Access is: R/W </para>
	/// </summary>
	public unsafe Int32
		m_grid_thick_frequency{
			get { Int32 Int32_return_value  = *((Int32*)((IntPtr)m_cptr+148));
			return  Int32_return_value; }
			set {ON_3dmConstructionPlane* ptr = m_ptr;
	                              if ((IntPtr)ptr == IntPtr.Zero)
	                                 throw new ConstException( "On3dmConstructionPlane", "property_m_grid_thick_frequency" );
	                              *((Int32*)((IntPtr)ptr+148)) = value; }
	}

	/// <summary>
	/// default value of depth buffer boolean <para>
	/// Access is: R/W </para>
	/// </summary>
	public unsafe bool m_bDepthBuffer{
		[return: MarshalAs(UnmanagedType.U1)]
			get { bool bool_return_value = *((byte*)((IntPtr)m_cptr+152)) != 0;
			return  bool_return_value; }
		[param: MarshalAs(UnmanagedType.U1)]
			set {ON_3dmConstructionPlane* ptr = m_ptr;
	                              if ((IntPtr)ptr == IntPtr.Zero)
	                                 throw new ConstException( "On3dmConstructionPlane", "property_m_bDepthBuffer" );
	                              *((bool*)((IntPtr)ptr+152)) = value; }
	}

	/// <summary>
	/// The name of the construction plane <para>
	/// Access is: R/O </para>
	/// </summary>
	public unsafe String
		m_name{
			// Copies the characters into a new managed string, so later native changes do not show
			// up in the returned value. There is no setter.
			get { String String_return_value = new string((onmarshal.C__ON_wString_Array((ON_wString*)((IntPtr)m_cptr+156))));
			return  String_return_value; }
	}

	/// <summary>
	/// Create default grid plane
	/// </summary>
	public unsafe void Default(){
	ON_3dmConstructionPlane* ptr = m_ptr;
	if ((IntPtr)ptr == IntPtr.Zero)
	   throw new ConstException( "On3dmConstructionPlane", "Default" );
		onmarshal.C__ON_3dmConstructionPlane_Default(ptr);
	}

	/// <summary>
	/// Writes construction plane definition to a binary archive.
	/// </summary>
	/// <param name="arg1"> binary archive to write to</param>
	/// <returns> true if successful</returns>
	[return: MarshalAs(UnmanagedType.U1)]
	public unsafe bool Write(ref OnBinaryArchive arg1){
			ON_BinaryArchive* _arg1_p = arg1.m_ptr;
		        // Uses m_cptr, so writing works on a const wrapper.
		        bool bool_rc = onmarshal.C__ON_3dmConstructionPlane_Write(m_cptr , _arg1_p);
			return bool_rc; 
	}

	/// <summary>
	/// Reads construction plane definition from a binary archive.
	/// </summary>
	/// <param name="arg1"> binary archive to read</param>
	/// <returns> true if successful</returns>
	[return: MarshalAs(UnmanagedType.U1)]
	public unsafe bool Read(ref OnBinaryArchive arg1){
	
	ON_3dmConstructionPlane* ptr = m_ptr;
	if ((IntPtr)ptr == IntPtr.Zero)
	   throw new ConstException( "On3dmConstructionPlane", "Read" );
	ON_BinaryArchive* _arg1_p = arg1.m_ptr;
					        // Needs a writable pointer because reading overwrites the plane, the
					        // grid fields and the name.
					        bool bool_rc = onmarshal.C__ON_3dmConstructionPlane_Read(ptr , _arg1_p);
			return bool_rc; 
	}

	/// <summary>
	/// Debugging dump
	/// </summary>
	/// <param name="text_log"> log output</param>
	public unsafe void Dump(ref OnTextLog text_log){
			ON_TextLog* _text_log_p = text_log.m_ptr;
		onmarshal.C__ON_3dmConstructionPlane_Dump(m_cptr , _text_log_p);
	}
}

}
