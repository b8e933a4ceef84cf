using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
	/// <summary>
	/// Default settings for grid objects in Rhino construciton planes
	/// </summary>
	public class On3dmConstructionPlaneGridDefaults : IOn3dmConstructionPlaneGridDefaults, IDisposable {
	/// <summary>
	/// Two native pointers: m_cptr serves reads and is always set when a native object is wrapped,
	/// while m_ptr serves writes and stays null for read-only views, so every setter, Default and
	/// Read throw ConstException when m_ptr is null.
	/// </summary>
	internal unsafe ON_3dmConstructionPlaneGridDefaults* m_ptr;
	internal unsafe ON_3dmConstructionPlaneGridDefaults* m_cptr;
	internal Object m_pOwnerObject;
	/// <summary>
	/// When true, disposal runs the native deconstruction and frees m_ptr; when false the native
	/// memory belongs to someone else and is left alone.
	/// </summary>
	internal bool m_bDoDelete;
	/// <summary>
	/// default constructor
	/// </summary>
	public unsafe On3dmConstructionPlaneGridDefaults() {
		m_bDoDelete = true;
		ON_3dmConstructionPlaneGridDefaults* s;
		// Allocates 40 raw native bytes before construction; the property offsets below (0, 8, 16,
		// 20, 24, 28, 32) must all fit inside this block, so the size changes whenever the layout
		// does.
		ON_3dmConstructionPlaneGridDefaults* tmp = (ON_3dmConstructionPlaneGridDefaults*)(onmarshal.C__new(40));
		bool success = false;
		try {
			// If the allocation returns null, both pointers end up null, so the object behaves as
			// read-only and every setter throws.
			if (tmp != null) {
				s = onmarshal.C__ctor_ON_3dmConstructionPlaneGridDefaults(tmp);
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
		/// copy constructor
		/// </summary>
		/// <param name="other"> The object to make a copy of</param>
		public unsafe On3dmConstructionPlaneGridDefaults(IOn3dmConstructionPlaneGridDefaults other){
		// The cast requires other to be this concrete class; any other implementation of the
		// interface throws InvalidCastException before anything is allocated.
		On3dmConstructionPlaneGridDefaults _other = (On3dmConstructionPlaneGridDefaults)(other);
		m_bDoDelete = true;
		ON_3dmConstructionPlaneGridDefaults* s;
		// Copies from the const pointer, so a read-only wrapper can still serve as the source.
		ON_3dmConstructionPlaneGridDefaults* _other_p = (_other).m_cptr;
		ON_3dmConstructionPlaneGridDefaults* tmp = (ON_3dmConstructionPlaneGridDefaults*)(onmarshal.C__new(40));
		bool success = false;
		try {
			if (tmp != null) {
				s = onmarshal.C__ctor_ON_3dmConstructionPlaneGridDefaults__ON_3dmConstructionPlaneGridDefaults(tmp, _other_p);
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
		protected unsafe On3dmConstructionPlaneGridDefaults(ValueType s){
		// Leaves both pointers null and m_bDoDelete false, so a derived class must attach native
		// memory later through SetNativePointers.
		m_ptr=null;
		m_cptr=null;}

		/// <summary>
		/// Internal use only
		/// </summary>
		/// <param name="ptr"> </param>
		/// <param name="owner"> </param>
		internal unsafe On3dmConstructionPlaneGridDefaults(ON_3dmConstructionPlaneGridDefaults* ptr, Object owner){
		// Const view of native memory owned by owner: only m_cptr is set, so writes throw, and the
		// owner reference keeps the owning wrapper alive while this view exists.
		m_cptr=ptr;
		m_ptr=null;
		m_bDoDelete=false;
		m_pOwnerObject=(object)(owner);}

		/// <summary>
		/// Internal use only
		/// </summary>
		/// <param name="ptr"> </param>
		/// <param name="handleDelete"> </param>
		internal unsafe On3dmConstructionPlaneGridDefaults(ON_3dmConstructionPlaneGridDefaults* ptr, bool handleDelete){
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
		internal unsafe On3dmConstructionPlaneGridDefaults(ON_3dmConstructionPlaneGridDefaults* ptr, bool handleDelete, object owner){
		m_bDoDelete=handleDelete;
		m_ptr=ptr;
		m_cptr=ptr;
		m_pOwnerObject=owner;}

		/// <summary>
		/// Internal use only
		/// </summary>
		internal virtual void ReleaseOwnership(){
		// After this call disposal no longer frees the native object, so whoever takes it over
		// must free it.
		m_bDoDelete=false;}

		/// <summary>
		/// Internal use only
		/// </summary>
		/// <param name="cptr"> </param>
		/// <param name="ptr"> </param>
		internal unsafe void SetPointers(ON_3dmConstructionPlaneGridDefaults* cptr, ON_3dmConstructionPlaneGridDefaults* ptr){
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
		// Attaches only when no pointer is set yet and ptr is nonzero, and returns false
		// otherwise, so an existing binding is never replaced.
		if(((IntPtr)m_cptr==IntPtr.Zero)&&((IntPtr)m_ptr==IntPtr.Zero)&&(ptr!=IntPtr.Zero)){
			m_cptr=(ON_3dmConstructionPlaneGridDefaults*)((void*)ptr);
			if(!bConstOnly)
				m_ptr=(ON_3dmConstructionPlaneGridDefaults*)((void*)ptr);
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
		unsafe { ON_3dmConstructionPlaneGridDefaults* ptr = m_ptr;
		// Skipped during shutdown because native teardown may already have happened, so deleting
		// here could touch freed state.
		if( (IntPtr)ptr != IntPtr.Zero && m_bDoDelete==true && !onmarshal.g_InShutDown ) {
			ON_3dmConstructionPlaneGridDefaults* newPtr = ptr;
			// The native deconstruction must run before C__delete releases the raw block,
			// mirroring the allocate-then-construct order used in the constructors.
			onmarshal.C__static_On3dmConstructionPlaneGridDefaults_DeConstruction( newPtr );
			onmarshal.C__delete( (IntPtr)newPtr );
		}
	}
	// Clearing the pointers makes a second Dispose a no-op, but any later property access
	// dereferences null.
	m_bDoDelete=false;
	m_ptr=null;
	m_cptr = null;
	GC.SuppressFinalize(this); }

		/// <summary>
		/// This is the finalizer path; it does the same release as DisposeNative but does not call
		/// GC.SuppressFinalize.
		/// </summary>
		private unsafe void FinalizeNative() {
		unsafe { ON_3dmConstructionPlaneGridDefaults* ptr = m_ptr;
		if( (IntPtr)ptr != IntPtr.Zero && m_bDoDelete==true && !onmarshal.g_InShutDown ) {
			ON_3dmConstructionPlaneGridDefaults* newPtr = ptr;
			onmarshal.C__static_On3dmConstructionPlaneGridDefaults_DeConstruction( newPtr );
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
	public unsafe static On3dmConstructionPlaneGridDefaults WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner){
		// A zero pointer gives null rather than an empty wrapper.
		if(ptr==IntPtr.Zero)
			return null;
		// Const wrapping ignores doDelete, so the wrapper never frees the memory but
		// holds the owner.
		if(isConst)
			return new On3dmConstructionPlaneGridDefaults((ON_3dmConstructionPlaneGridDefaults*)(ptr.ToPointer()), owner);
		return new On3dmConstructionPlaneGridDefaults((ON_3dmConstructionPlaneGridDefaults*)(ptr.ToPointer()), doDelete, owner);
	}

	/// <summary>
	/// Internal use only
	/// </summary>
	/// <param name="ptr"> </param>
	/// <param name="isConst"> </param>
	/// <param name="doDelete"> </param>
	/// <returns> </returns>
	public unsafe static On3dmConstructionPlaneGridDefaults WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete){
		if(ptr==IntPtr.Zero)
			return null;
		if(isConst)
			return new On3dmConstructionPlaneGridDefaults((ON_3dmConstructionPlaneGridDefaults*)(ptr.ToPointer()), (object)null);
		return new On3dmConstructionPlaneGridDefaults((ON_3dmConstructionPlaneGridDefaults*)(ptr.ToPointer()), doDelete, null);
	}


	/// <summary>
	/// default shortest distance between grid lines (must be &gt; 0) <para>
	/// Access is: R/W </para>
	/// </summary>
	public unsafe double
		m_grid_spacing{
			// Field at offset 0. Reads go through m_cptr, so they work on const views but fault
			// after disposal, when m_cptr is null.
			get { double double_return_value  = *((double*)m_cptr);
			return  double_return_value; }
			set {ON_3dmConstructionPlaneGridDefaults* ptr = m_ptr;
	                              if ((IntPtr)ptr == IntPtr.Zero)
	                                 throw new ConstException( "On3dmConstructionPlaneGridDefaults", "property_m_grid_spacing" );
	                              *((double*)ptr) = value; }
	}

	/// <summary>
	/// default snap spacing <para>
	/// Access is: R/W </para>
	/// </summary>
	public unsafe double
		m_snap_spacing{
			// Offsets 0 and 8 hold the two doubles, and offset 16 begins the Int32 fields.
			get { double double_return_value  = *((double*)((IntPtr)m_cptr+8));
			return  double_return_value; }
			set {ON_3dmConstructionPlaneGridDefaults* ptr = m_ptr;
	                              if ((IntPtr)ptr == IntPtr.Zero)
	                                 throw new ConstException( "On3dmConstructionPlaneGridDefaults", "property_m_snap_spacing" );
	                              *((double*)((IntPtr)ptr+8)) = value; }
	}

	/// <summary>
	/// default number of lines used for grid lines (must be &gt; 0) <para>
	/// Access is: R/W </para>
	/// </summary>
	public unsafe Int32
		m_grid_line_count{
			get { Int32 Int32_return_value  = *((Int32*)((IntPtr)m_cptr+16));
			return  Int32_return_value; }
			set {ON_3dmConstructionPlaneGridDefaults* ptr = m_ptr;
	                              if ((IntPtr)ptr == IntPtr.Zero)
	                                 throw new ConstException( "On3dmConstructionPlaneGridDefaults", "property_m_grid_line_count" );
	                              *((Int32*)((IntPtr)ptr+16)) = value; }
	}

	/// <summary>
	/// default frequency for thick grid lines <para>
	/// Access is: R/W </para>
	/// </summary>
	public unsafe Int32
		m_grid_thick_frequency{
			get { Int32 Int32_return_value  = *((Int32*)((IntPtr)m_cptr+20));
			return  Int32_return_value; }
			set {ON_3dmConstructionPlaneGridDefaults* ptr = m_ptr;
	                              if ((IntPtr)ptr == IntPtr.Zero)
	                                 throw new ConstException( "On3dmConstructionPlaneGridDefaults", "property_m_grid_thick_frequency" );
	                              *((Int32*)((IntPtr)ptr+20)) = value; }
	}

	/// <summary>
	/// default value of grid draw boolean. <para>
	/// Access is: R/W </para>
	/// </summary>
	public unsafe bool m_bShowGrid{
		[return: MarshalAs(UnmanagedType.U1)]
			get { bool bool_tmp_m_bShowGrid = ((*((Int32*)((IntPtr)m_cptr+24))==(0))?false:true);
			return  bool_tmp_m_bShowGrid; }
		[param: MarshalAs(UnmanagedType.U1)]
			set {ON_3dmConstructionPlaneGridDefaults* ptr = m_ptr;
	                              if ((IntPtr)ptr == IntPtr.Zero)
	                                 throw new ConstException( "On3dmConstructionPlaneGridDefaults", "property_m_bShowGrid" );
	                              int tmpm_bShowGrid = ((!value)?0:1);
	                              *((Int32*)((IntPtr)ptr+24)) = tmpm_bShowGrid; }
	}

	/// <summary>
	/// default value of grid axes draw boolean. <para>
	/// Access is: R/W </para>
	/// </summary>
	public unsafe bool m_bShowGridAxes{
		[return: MarshalAs(UnmanagedType.U1)]
			get { bool bool_tmp_m_bShowGridAxes = ((*((Int32*)((IntPtr)m_cptr+28))==(0))?false:true);
			return  bool_tmp_m_bShowGridAxes; }
		[param: MarshalAs(UnmanagedType.U1)]
			set {ON_3dmConstructionPlaneGridDefaults* ptr = m_ptr;
	                              if ((IntPtr)ptr == IntPtr.Zero)
	                                 throw new ConstException( "On3dmConstructionPlaneGridDefaults", "property_m_bShowGridAxes" );
	                              int tmpm_bShowGridAxes = ((!value)?0:1);
	                              *((Int32*)((IntPtr)ptr+28)) = tmpm_bShowGridAxes; }
	}

	/// <summary>
	/// default value of world axes draw boolean. <para>
	/// Access is: R/W </para>
	/// </summary>
	public unsafe bool m_bShowWorldAxes{
		[return: MarshalAs(UnmanagedType.U1)]
			get { bool bool_tmp_m_bShowWorldAxes = ((*((Int32*)((IntPtr)m_cptr+32))==(0))?false:true);
			return  bool_tmp_m_bShowWorldAxes; }
		[param: MarshalAs(UnmanagedType.U1)]
			set {ON_3dmConstructionPlaneGridDefaults* ptr = m_ptr;
	                              if ((IntPtr)ptr == IntPtr.Zero)
	                                 throw new ConstException( "On3dmConstructionPlaneGridDefaults", "property_m_bShowWorldAxes" );
	                              int tmpm_bShowWorldAxes = ((!value)?0:1);
	                              *((Int32*)((IntPtr)ptr+32)) = tmpm_bShowWorldAxes; }
	}

	/// <summary>
	/// Create default grid defaults
	/// </summary>
	public unsafe void Default(){
	ON_3dmConstructionPlaneGridDefaults* ptr = m_ptr;
	if ((IntPtr)ptr == IntPtr.Zero)
	   throw new ConstException( "On3dmConstructionPlaneGridDefaults", "Default" );
		// Resets every field; it needs a writable pointer.
		onmarshal.C__ON_3dmConstructionPlaneGridDefaults_Default(ptr);
	}

	/// <summary>
	/// Writes grid defaults to a binary archive.
	/// </summary>
	/// <param name="arg1"> binary archive to write to</param>
	/// <returns> true if successful</returns>
	[return: MarshalAs(UnmanagedType.U1)]
	public unsafe bool Write(ref OnBinaryArchive arg1){
			ON_BinaryArchive* _arg1_p = arg1.m_ptr;
		        // Write only reads this object, so it uses m_cptr and works on const wrappers;
		        // arg1's m_ptr must be non-null for the native call.
		        bool bool_rc = onmarshal.C__ON_3dmConstructionPlaneGridDefaults_Write(m_cptr , _arg1_p);
			return bool_rc; 
	}

	/// <summary>
	/// Reads grid defaults from a binary archive.
	/// </summary>
	/// <param name="arg1"> binary archive to read</param>
	/// <returns> true if successful</returns>
	[return: MarshalAs(UnmanagedType.U1)]
	public unsafe bool Read(ref OnBinaryArchive arg1){
	
	ON_3dmConstructionPlaneGridDefaults* ptr = m_ptr;
	if ((IntPtr)ptr == IntPtr.Zero)
	   throw new ConstException( "On3dmConstructionPlaneGridDefaults", "Read" );
	ON_BinaryArchive* _arg1_p = arg1.m_ptr;
					        // The return value reports success. Whether fields are partly changed
					        // when it returns false depends on the native reader.
					        bool bool_rc = onmarshal.C__ON_3dmConstructionPlaneGridDefaults_Read(ptr , _arg1_p);
			return bool_rc; 
	}

	/// <summary>
	/// Debugging dump
	/// </summary>
	/// <param name="text_log"> log output</param>
	public unsafe void Dump(ref OnTextLog text_log){
			ON_TextLog* _text_log_p = text_log.m_ptr;
		onmarshal.C__ON_3dmConstructionPlaneGridDefaults_Dump(m_cptr , _text_log_p);
	}
}

}
