/*
 * Wraps a native annotation-settings object in a managed class that holds two pointers to it:
 * m_cptr for reads and m_ptr for writes. A constructor either creates and owns a new native
 * object, or wraps existing memory as a writable or read-only view, and may keep an owner object
 * referenced. Each property reads or writes one field at a fixed offset inside the native memory.
 * Every setter, Default and Read throw ConstException when there is no writable pointer. Dispose
 * frees the native object only when this wrapper owns it, then clears both pointers, so a second
 * Dispose frees nothing.
 */
using System;

namespace MIROZO.OpenNURBS
{
	public  class  On3dmAnnotationSettings : IOn3dmAnnotationSettings, IDisposable
	{ 
		#region members
		/// <summary>
		/// Writable pointer; it is null for a read-only wrapper, and every mutating member checks
		/// it before writing.
		/// </summary>
		internal unsafe ON_3dmAnnotationSettings* m_ptr=null;
		/// <summary>
		/// Pointer used by getters, Write, Dump and InternalPointer; it is set even when m_ptr is
		/// null.
		/// </summary>
		internal unsafe ON_3dmAnnotationSettings* m_cptr=null;
		/// <summary>
		/// Held only as a reference, so the object that owns the native memory stays reachable
		/// while this wrapper lives.
		/// </summary>
		internal object m_pOwnerObject=null;
		/// <summary>
		/// When true, disposal runs the native delete on m_ptr; ReleaseOwnership clears it, and so
		/// does disposal.
		/// </summary>
		internal bool m_bDoDelete;
		#endregion

    	/// <summary>
    	/// Creates a new owned native object: the value from Onx_new is handed to
    	/// Ond_3dmAnnotationSettings_New. If Onx_new returns null, both pointers end up null and no
    	/// exception is raised.
    	/// </summary>
    	public unsafe On3dmAnnotationSettings()
		{
			m_bDoDelete = true;
			ON_3dmAnnotationSettings* newobj = null;
			{
				ON_3dmAnnotationSettings* tmp2_0 = null;
				// Set only after the native construction step returns, so the finally block passes
				// the Onx_new result to Onx_delete only when that step threw.
				bool tmpG_0 = false;
				try 
				{
 					tmp2_0 = (ON_3dmAnnotationSettings*) UnsafeNativeMethods.Onx_new(104u);
					if (tmp2_0 != null)
					{
						{
							newobj = UnsafeNativeMethods.Ond_3dmAnnotationSettings_New(tmp2_0);
						}
					}
					else
					{
						newobj = null;
					}
					tmpG_0 = true;
				}
				finally
				{
					if (!tmpG_0)
					{
						UnsafeNativeMethods.Onx_delete((void*)tmp2_0);
					}
				}
			}
			m_ptr = newobj;
			m_cptr = newobj;
		}
		/// <summary>
		/// Builds the new native object with Ond_3dmAnnotationSettings_New1 from other's read
		/// pointer, so a read-only source works too. other must be an On3dmAnnotationSettings or
		/// the cast throws InvalidCastException, and a null other throws NullReferenceException
		/// when its pointer is read.
		/// </summary>
		public unsafe On3dmAnnotationSettings(IOn3dmAnnotationSettings other)
		{
			On3dmAnnotationSettings other0 = (On3dmAnnotationSettings) other;
			m_bDoDelete = true;
			ON_3dmAnnotationSettings* newobj = null;
			{
				 
				ON_3dmAnnotationSettings* tmp1_1 = other0.m_cptr;
				ON_3dmAnnotationSettings* tmp2_0 = null;
				bool tmpG_0 = false;
				try 
				{
 					tmp2_0 = (ON_3dmAnnotationSettings*) UnsafeNativeMethods.Onx_new(104u);
					if (tmp2_0 != null)
					{
						{
							newobj = UnsafeNativeMethods.Ond_3dmAnnotationSettings_New1(tmp2_0, tmp1_1);
						}
					}
					else
					{
						newobj = null;
					}
					tmpG_0 = true;
				}
				finally
				{
					if (!tmpG_0)
					{
						UnsafeNativeMethods.Onx_delete((void*)tmp2_0);
					}
				}
			}
			m_ptr = newobj;
			m_cptr = newobj;
		}
    
 		//for calling from C++ unmanaged methods only
 		unsafe internal On3dmAnnotationSettings(ON_3dmAnnotationSettings* ptr, object owner)
		{
			// Read-only wrapper: m_ptr stays null so setters throw, and ownership is off so
			// disposal never frees the native object.
			m_cptr = ptr;  m_ptr = null;
			m_bDoDelete = false; 
			m_pOwnerObject = owner;
		}
		unsafe internal On3dmAnnotationSettings(ON_3dmAnnotationSettings* ptr, bool handleDelete)
		{
			// Writable wrapper with no owner; handleDelete decides whether disposal frees the
			// native object.
			m_bDoDelete = handleDelete;
			m_ptr = ptr; m_cptr = ptr;
			m_pOwnerObject = null;
		}
		unsafe internal On3dmAnnotationSettings(ON_3dmAnnotationSettings* ptr, bool handleDelete, object owner)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = owner;
		}
    
		//called by arrays of value type to clear out memory without releasing
		protected unsafe On3dmAnnotationSettings(System.ValueType s)
		{
			// m_bDoDelete keeps its default false, so such an instance never frees anything.
			m_ptr=null;
			m_cptr=null;
		}
		/// <summary>
		/// Afterwards disposal still clears the pointers but leaves the native object alive.
		/// </summary>
		internal virtual void ReleaseOwnership() {m_bDoDelete=false;}
		/// <summary>
		/// Sets the two pointers independently and leaves ownership unchanged; a non-null cptr with
		/// a null ptr, for example, gives a read-only view.
		/// </summary>
		internal unsafe void SetPointers(ON_3dmAnnotationSettings* cptr, ON_3dmAnnotationSettings* ptr) { m_cptr = cptr; m_ptr = ptr; }
		protected void SetDoDeleteFlag(bool on) { m_bDoDelete = on; }
		/// <summary>
		/// Binds only an empty wrapper: if either pointer is already set or ptr is zero, nothing
		/// changes and false is returned. With bConstOnly true only m_cptr is set, which makes the
		/// wrapper read-only.
		/// </summary>
		protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
		{
			if (m_cptr==null && m_ptr ==null && IntPtr.Zero!=ptr)
			{
				unsafe
				{
					m_cptr = (ON_3dmAnnotationSettings*)ptr.ToPointer();
					if(!bConstOnly) m_ptr = (ON_3dmAnnotationSettings*)ptr.ToPointer();
				}
				return true;
			}
			return false;
		}
		protected void SetOwnerReference(object owner)
		{
			m_pOwnerObject = owner;
		}
		public unsafe IntPtr InternalPointer
		{
			get
			{
				// Exposes m_cptr, so a read-only wrapper still reports its address and a disposed
				// wrapper reports IntPtr.Zero.
				IntPtr rc = new System.IntPtr((void*)m_cptr);
				return rc;
			}
		}
		private unsafe void Dispose_OnMainThread()
		{
			// Deletion needs all three conditions: a writable pointer, ownership, and the process
			// not shutting down. A read-only wrapper never reaches the delete because its m_ptr is
			// null.
			ON_3dmAnnotationSettings* ptr = this.m_ptr;
			if ((ptr) != null && this.m_bDoDelete && !UnsafeNativeMethods.g_InShutDown)
			{
				// The native delete runs first, then Onx_delete releases the block, reversing the
				// Onx_new-then-New order used in the constructors.
				UnsafeNativeMethods.Ond_3dmAnnotationSettings_Delete(ptr);
				UnsafeNativeMethods.Onx_delete(ptr);
			}
			// Clearing the flag and both pointers makes any later Dispose a no-op on the native
			// side.
			this.m_bDoDelete = false;
			this.m_ptr = null;
			this.m_cptr = null;
			GC.SuppressFinalize(this);
		}
		/// <summary>
		/// Uses the same release rule as Dispose_OnMainThread but leaves finalization state alone;
		/// it serves the disposing == false path.
		/// </summary>
		private unsafe void Dispose_OnFinalizerThread()
		{
			ON_3dmAnnotationSettings* ptr = this.m_ptr;
			if ((ptr) != null && this.m_bDoDelete && !UnsafeNativeMethods.g_InShutDown)
			{
				UnsafeNativeMethods.Ond_3dmAnnotationSettings_Delete(ptr);
				UnsafeNativeMethods.Onx_delete(ptr);
			}
			this.m_bDoDelete = false;
			this.m_ptr = null;
			this.m_cptr = null;
			return;
		}
		public static unsafe On3dmAnnotationSettings WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
		{
			// A zero pointer yields null rather than a wrapper around nothing.
			if (ptr == System.IntPtr.Zero)
				return null;
			// A const wrapper never deletes its object, so doDelete is ignored in that
			// case.
			return isConst ? new On3dmAnnotationSettings((ON_3dmAnnotationSettings*)ptr.ToPointer(), owner)
			                        : new On3dmAnnotationSettings((ON_3dmAnnotationSettings*)ptr.ToPointer(), doDelete, owner);
		}
		/// <summary>
		/// Same as the overload above, except that no owner reference is kept.
		/// </summary>
		public static unsafe On3dmAnnotationSettings WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
		{
			if (ptr == System.IntPtr.Zero)
				return null;
			return isConst ? new On3dmAnnotationSettings((ON_3dmAnnotationSettings*)ptr.ToPointer(), null)
			                        : new On3dmAnnotationSettings((ON_3dmAnnotationSettings*)ptr.ToPointer(), doDelete, null);
		}




		/// <summary>
		/// The double fields sit at slots 0 to 8 of a double view, so m_dimscale is at byte 0 and
		/// m_dimgap is at byte 64.
		/// </summary>
		public double m_dimscale
		{
			get
			{
				unsafe
				{
					return *((double*)this.m_cptr + 0);
				}
			}
			set
			{
				unsafe
				{
					ON_3dmAnnotationSettings* ptr = this.m_ptr;
					// A setter needs m_ptr, so writing through a read-only wrapper throws
					// ConstException naming the property.
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmAnnotationSettings", "property_m_dimscale");
					}
					*((double*)ptr + 0) = value;
				}
			}
		}

		public double m_textheight
		{
			get
			{
				unsafe
				{
					return *((double*)this.m_cptr + 1);
				}
			}
			set
			{
				unsafe
				{
					ON_3dmAnnotationSettings* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmAnnotationSettings", "property_m_textheight");
					}
					*((double*)ptr + 1) = value;
				}
			}
		}

		public double m_dimexe
		{
			get
			{
				unsafe
				{
					return *((double*)this.m_cptr + 2);
				}
			}
			set
			{
				unsafe
				{
					ON_3dmAnnotationSettings* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmAnnotationSettings", "property_m_dimexe");
					}
					*((double*)ptr + 2) = value;
				}
			}
		}

		public double m_dimexo
		{
			get
			{
				unsafe
				{
					return *((double*)this.m_cptr + 3);
				}
			}
			set
			{
				unsafe
				{
					ON_3dmAnnotationSettings* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmAnnotationSettings", "property_m_dimexo");
					}
					*((double*)ptr + 3) = value;
				}
			}
		}

		public double m_arrowlength
		{
			get
			{
				unsafe
				{
					return *((double*)this.m_cptr + 4);
				}
			}
			set
			{
				unsafe
				{
					ON_3dmAnnotationSettings* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmAnnotationSettings", "property_m_arrowlength");
					}
					*((double*)ptr + 4) = value;
				}
			}
		}

		public double m_arrowwidth
		{
			get
			{
				unsafe
				{
					return *((double*)this.m_cptr + 5);
				}
			}
			set
			{
				unsafe
				{
					ON_3dmAnnotationSettings* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmAnnotationSettings", "property_m_arrowwidth");
					}
					*((double*)ptr + 5) = value;
				}
			}
		}

		public double m_centermark
		{
			get
			{
				unsafe
				{
					return *((double*)this.m_cptr + 6);
				}
			}
			set
			{
				unsafe
				{
					ON_3dmAnnotationSettings* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmAnnotationSettings", "property_m_centermark");
					}
					*((double*)ptr + 6) = value;
				}
			}
		}

		public double m_dimdle
		{
			get
			{
				unsafe
				{
					return *((double*)this.m_cptr + 7);
				}
			}
			set
			{
				unsafe
				{
					ON_3dmAnnotationSettings* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmAnnotationSettings", "property_m_dimdle");
					}
					*((double*)ptr + 7) = value;
				}
			}
		}

		public double m_dimgap
		{
			get
			{
				unsafe
				{
					return *((double*)this.m_cptr + 8);
				}
			}
			set
			{
				unsafe
				{
					ON_3dmAnnotationSettings* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmAnnotationSettings", "property_m_dimgap");
					}
					*((double*)ptr + 8) = value;
				}
			}
		}

		/// <summary>
		/// The int fields follow the doubles: int index 18 is byte 72, where the nine doubles end.
		/// The value is cast to and from unit_system without a range check.
		/// </summary>
		public OnEnumerations.unit_system m_dimunits
		{
			get
			{
				unsafe
				{
					return (OnEnumerations.unit_system)(*((int*)this.m_cptr + 18));
				}
			}
			set
			{
				unsafe
				{
					ON_3dmAnnotationSettings* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmAnnotationSettings", "property_m_dimunits");
					}
					*((int*)ptr + 18) = (int)value;
				}
			}
		}

		public int m_arrowtype
		{
			get
			{
				unsafe
				{
					return *((int*)this.m_cptr + 19);
				}
			}
			set
			{
				unsafe
				{
					ON_3dmAnnotationSettings* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmAnnotationSettings", "property_m_arrowtype");
					}
					*((int*)ptr + 19) = value;
				}
			}
		}

		public int m_angularunits
		{
			get
			{
				unsafe
				{
					return *((int*)this.m_cptr + 20);
				}
			}
			set
			{
				unsafe
				{
					ON_3dmAnnotationSettings* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmAnnotationSettings", "property_m_angularunits");
					}
					*((int*)ptr + 20) = value;
				}
			}
		}

		public int m_lengthformat
		{
			get
			{
				unsafe
				{
					return *((int*)this.m_cptr + 21);
				}
			}
			set
			{
				unsafe
				{
					ON_3dmAnnotationSettings* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmAnnotationSettings", "property_m_lengthformat");
					}
					*((int*)ptr + 21) = value;
				}
			}
		}

		public int m_angleformat
		{
			get
			{
				unsafe
				{
					return *((int*)this.m_cptr + 22);
				}
			}
			set
			{
				unsafe
				{
					ON_3dmAnnotationSettings* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmAnnotationSettings", "property_m_angleformat");
					}
					*((int*)ptr + 22) = value;
				}
			}
		}

		public int m_textalign
		{
			get
			{
				unsafe
				{
					return *((int*)this.m_cptr + 23);
				}
			}
			set
			{
				unsafe
				{
					ON_3dmAnnotationSettings* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmAnnotationSettings", "property_m_textalign");
					}
					*((int*)ptr + 23) = value;
				}
			}
		}

		public int m_resolution
		{
			get
			{
				unsafe
				{
					return *((int*)this.m_cptr + 24);
				}
			}
			set
			{
				unsafe
				{
					ON_3dmAnnotationSettings* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmAnnotationSettings", "property_m_resolution");
					}
					*((int*)ptr + 24) = value;
				}
			}
		}

		/// <summary>
		/// Read-only, with no setter. The string field sits at byte 100, right after m_resolution's
		/// four bytes at byte 96. Each get builds a new managed string from the value
		/// Ond_wString_Array returns.
		/// </summary>
		public string m_facename
		{
			get
			{
				unsafe
				{
					return new string (UnsafeNativeMethods.Ond_wString_Array((ON_wString*)((byte*)this.m_cptr + 100)));
				}
			}
		}



		/// <summary>
		/// Resets the native object through Ond_3dmAnnotationSettings_Default, so it needs a
		/// writable wrapper.
		/// </summary>
		public unsafe void Default()
		{
			ON_3dmAnnotationSettings* ptr = this.m_ptr;
			if ((ptr) == (null))
			{
				throw new ConstException("On3dmAnnotationSettings", "Default");
			}
			UnsafeNativeMethods.Ond_3dmAnnotationSettings_Default(ptr);
			return ;
		}
		/// <summary>
		/// Fills the native object from the archive and returns the native result, so it needs a
		/// writable wrapper. Write and Dump only read through m_cptr, so they also work on
		/// read-only wrappers.
		/// </summary>
		public unsafe bool Read(ref OnBinaryArchive arg1)
		{
			ON_3dmAnnotationSettings* ptr = this.m_ptr;
			if ((ptr) == (null))
			{
				throw new ConstException("On3dmAnnotationSettings", "Read");
			}
			ON_BinaryArchive* ptr0 = arg1.m_ptr;
			return UnsafeNativeMethods.Ond_3dmAnnotationSettings_Read(ptr, ptr0);
		}
		public unsafe bool Write(ref OnBinaryArchive arg1)
		{
			ON_BinaryArchive* ptr0 = arg1.m_ptr;
			return UnsafeNativeMethods.Ond_3dmAnnotationSettings_Write(this.m_cptr, ptr0);
		}
		public unsafe void Dump(ref OnTextLog text_log)
		{
			UnsafeNativeMethods.Ond_3dmAnnotationSettings_Dump(this.m_cptr, text_log.m_ptr);
		}



		#region IDisposable Members

		/// <summary>
		/// disposing true takes the path that also suppresses finalization; false takes the
		/// finalizer path.
		/// </summary>
		protected virtual void Dispose(bool disposing)
		{ 
			if (disposing)
				Dispose_OnMainThread();
			else
				Dispose_OnFinalizerThread();
		}

		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}

		#endregion
	} //end of On3dmAnnotationSettings
} //end namespace
