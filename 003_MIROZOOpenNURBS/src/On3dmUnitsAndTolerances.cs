/*
 * Wraps a native units-and-tolerances object with the same two-pointer scheme as the annotation
 * settings wrapper: m_cptr for reads, m_ptr for writes, and m_bDoDelete deciding whether disposal
 * frees it. The unit-system part at offset 0 is exposed as an OnUnitSystem over the same address,
 * with this wrapper passed as owner. Assigning to it copies that part's three fields in place.
 * Tolerances and display settings are read and written at fixed offsets, while Scale, Write and
 * Dump work through the read pointer.
 */
using System;

namespace MIROZO.OpenNURBS
{
  using ON = OnEnumerations;
	public  class  On3dmUnitsAndTolerances : IOn3dmUnitsAndTolerances, IDisposable
	{ 
		#region members
		/// <summary>
		/// Writable pointer; in a read-only wrapper it is null, and every setter, Default and Read
		/// then throw ConstException.
		/// </summary>
		internal unsafe ON_3dmUnitsAndTolerances* m_ptr=null;
		internal unsafe ON_3dmUnitsAndTolerances* m_cptr=null;
		internal object m_pOwnerObject=null;
		/// <summary>
		/// Checked at disposal; wrappers over existing memory take it from handleDelete or leave it
		/// false.
		/// </summary>
		internal bool m_bDoDelete;
		#endregion

    	public unsafe On3dmUnitsAndTolerances()
		{
			m_bDoDelete = true;
			ON_3dmUnitsAndTolerances* newobj = null;
			{
				ON_3dmUnitsAndTolerances* tmp2_0 = null;
				// True only once Ond_3dmUnitsAndTolerances_New has returned; if that call throws,
				// finally passes the Onx_new result to Onx_delete. A null from Onx_new leaves the
				// wrapper with null pointers.
				bool tmpG_0 = false;
				try 
				{
 					tmp2_0 = (ON_3dmUnitsAndTolerances*) UnsafeNativeMethods.Onx_new(56u);
					if (tmp2_0 != null)
					{
						{
							newobj = UnsafeNativeMethods.Ond_3dmUnitsAndTolerances_New(tmp2_0);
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
		/// Builds the copy from other's read pointer through New1. other must be an
		/// On3dmUnitsAndTolerances or the cast throws, and a null other fails when its pointer is
		/// read.
		/// </summary>
		public unsafe On3dmUnitsAndTolerances(IOn3dmUnitsAndTolerances other)
		{
			On3dmUnitsAndTolerances other0 = (On3dmUnitsAndTolerances) other;
			m_bDoDelete = true;
			ON_3dmUnitsAndTolerances* newobj = null;
			{
				 
				ON_3dmUnitsAndTolerances* tmp1_1 = other0.m_cptr;
				ON_3dmUnitsAndTolerances* tmp2_0 = null;
				bool tmpG_0 = false;
				try 
				{
 					tmp2_0 = (ON_3dmUnitsAndTolerances*) UnsafeNativeMethods.Onx_new(56u);
					if (tmp2_0 != null)
					{
						{
							newobj = UnsafeNativeMethods.Ond_3dmUnitsAndTolerances_New1(tmp2_0, tmp1_1);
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
 		unsafe internal On3dmUnitsAndTolerances(ON_3dmUnitsAndTolerances* ptr, object owner)
		{
			// Read-only and non-owning; owner is only kept referenced.
			m_cptr = ptr;  m_ptr = null;
			m_bDoDelete = false; 
			m_pOwnerObject = owner;
		}
		unsafe internal On3dmUnitsAndTolerances(ON_3dmUnitsAndTolerances* ptr, bool handleDelete)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr; m_cptr = ptr;
			m_pOwnerObject = null;
		}
		unsafe internal On3dmUnitsAndTolerances(ON_3dmUnitsAndTolerances* ptr, bool handleDelete, object owner)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = owner;
		}
    
		//called by arrays of value type to clear out memory without releasing
		protected unsafe On3dmUnitsAndTolerances(System.ValueType s)
		{
			m_ptr=null;
			m_cptr=null;
		}
		internal virtual void ReleaseOwnership() {m_bDoDelete=false;}
		internal unsafe void SetPointers(ON_3dmUnitsAndTolerances* cptr, ON_3dmUnitsAndTolerances* ptr) { m_cptr = cptr; m_ptr = ptr; }
		protected void SetDoDeleteFlag(bool on) { m_bDoDelete = on; }
		/// <summary>
		/// Binds only when both pointers are null and ptr is non-zero; otherwise it returns false
		/// and changes nothing.
		/// </summary>
		protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
		{
			if (m_cptr==null && m_ptr ==null && IntPtr.Zero!=ptr)
			{
				unsafe
				{
					m_cptr = (ON_3dmUnitsAndTolerances*)ptr.ToPointer();
					if(!bConstOnly) m_ptr = (ON_3dmUnitsAndTolerances*)ptr.ToPointer();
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
				IntPtr rc = new System.IntPtr((void*)m_cptr);
				return rc;
			}
		}
		private unsafe void Dispose_OnMainThread()
		{
			ON_3dmUnitsAndTolerances* ptr = this.m_ptr;
			// The native object is deleted only for an owned, writable pointer outside shutdown;
			// the pointers and flag are cleared either way.
			if ((ptr) != null && this.m_bDoDelete && !UnsafeNativeMethods.g_InShutDown)
			{
				UnsafeNativeMethods.Ond_3dmUnitsAndTolerances_Delete(ptr);
				UnsafeNativeMethods.Onx_delete(ptr);
			}
			this.m_bDoDelete = false;
			this.m_ptr = null;
			this.m_cptr = null;
			GC.SuppressFinalize(this);
		}
		private unsafe void Dispose_OnFinalizerThread()
		{
			ON_3dmUnitsAndTolerances* ptr = this.m_ptr;
			if ((ptr) != null && this.m_bDoDelete && !UnsafeNativeMethods.g_InShutDown)
			{
				UnsafeNativeMethods.Ond_3dmUnitsAndTolerances_Delete(ptr);
				UnsafeNativeMethods.Onx_delete(ptr);
			}
			this.m_bDoDelete = false;
			this.m_ptr = null;
			this.m_cptr = null;
			return;
		}
		/// <summary>
		/// Returns null for a zero pointer. A const wrapper ignores doDelete, so it never
		/// frees the native object.
		/// </summary>
		public static unsafe On3dmUnitsAndTolerances WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
		{
			if (ptr == System.IntPtr.Zero)
				return null;
			return isConst ? new On3dmUnitsAndTolerances((ON_3dmUnitsAndTolerances*)ptr.ToPointer(), owner)
			                        : new On3dmUnitsAndTolerances((ON_3dmUnitsAndTolerances*)ptr.ToPointer(), doDelete, owner);
		}
		public static unsafe On3dmUnitsAndTolerances WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
		{
			if (ptr == System.IntPtr.Zero)
				return null;
			return isConst ? new On3dmUnitsAndTolerances((ON_3dmUnitsAndTolerances*)ptr.ToPointer(), null)
			                        : new On3dmUnitsAndTolerances((ON_3dmUnitsAndTolerances*)ptr.ToPointer(), doDelete, null);
		}

		/// <summary>
		/// The interface view is always built read-only over m_cptr, treating offset 0 of this
		/// object as the unit system. This wrapper is passed as owner so it stays referenced.
		/// </summary>
		IOnUnitSystem IOn3dmUnitsAndTolerances.m_unit_system
		{
			get
			{
				unsafe
				{
					return new OnUnitSystem((ON_UnitSystem*)this.m_cptr, this);
				}
			}
		}

		public OnUnitSystem m_unit_system
		{
			get
			{
				unsafe
				{
					ON_3dmUnitsAndTolerances* ptr = this.m_ptr;
					// Picks the constructor by whether this wrapper is writable. A non-null m_ptr
					// goes to the three-argument form with false; otherwise the two-argument form
					// over m_cptr is used, as in the interface getter.
					if (ptr != (null))
					{
						return new OnUnitSystem((ON_UnitSystem*)ptr, false, this);
					}
					return new OnUnitSystem((ON_UnitSystem*)this.m_cptr, this);
				}
			}
			set
			{
				unsafe
				{
					ON_UnitSystem* ptr = (ON_UnitSystem*)this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmUnitsAndTolerances", "property_m_unit_system");
					}
					// Copies field by field into this object: the int at byte 0, the double at
					// byte 8 (double index 1), and the string at byte 16 through
					// Ond_wString_op_assign. value must not be null, since its m_cptr is read
					// directly.
					ON_UnitSystem* other = value.m_cptr;
					*((int*)ptr + 0) = *((int*)other + 0);
					*((double*)ptr + 1) = *((double*)other + 1);
					UnsafeNativeMethods.Ond_wString_op_assign((ON_wString*)((byte*)ptr + 16), (ON_wString*)((byte*)other + 16));
				}
			}
		}


		/// <summary>
		/// The tolerances follow the unit system at double indexes 3, 4 and 5, which are bytes 24,
		/// 32 and 40.
		/// </summary>
		public double m_absolute_tolerance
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
					ON_3dmUnitsAndTolerances* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmUnitsAndTolerances", "property_m_absolute_tolerance");
					}
					*((double*)ptr + 3) = value;
				}
			}
		}

		public double m_angle_tolerance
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
					ON_3dmUnitsAndTolerances* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmUnitsAndTolerances", "property_m_angle_tolerance");
					}
					*((double*)ptr + 4) = value;
				}
			}
		}

		public double m_relative_tolerance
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
					ON_3dmUnitsAndTolerances* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmUnitsAndTolerances", "property_m_relative_tolerance");
					}
					*((double*)ptr + 5) = value;
				}
			}
		}

		/// <summary>
		/// Int index 12 is byte 48, just after the relative tolerance ends; the enum cast is not
		/// range-checked.
		/// </summary>
		public OnEnumerations.distance_display_mode m_distance_display_mode
		{
			get
			{
				unsafe
				{
					return (OnEnumerations.distance_display_mode)(*((int*)this.m_cptr + 12));
				}
			}
			set
			{
				unsafe
				{
					ON_3dmUnitsAndTolerances* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmUnitsAndTolerances", "property_m_distance_display_mode");
					}
					*((int*)ptr + 12) = (int)value;
				}
			}
		}

		/// <summary>
		/// Int index 13 is byte 52.
		/// </summary>
		public int m_distance_display_precision
		{
			get
			{
				unsafe
				{
					return *((int*)this.m_cptr + 13);
				}
			}
			set
			{
				unsafe
				{
					ON_3dmUnitsAndTolerances* ptr = this.m_ptr;
					if ((ptr) == (null))
					{
						throw new ConstException("On3dmUnitsAndTolerances", "property_m_distance_display_precision");
					}
					*((int*)ptr + 13) = value;
				}
			}
		}


		/// <summary>
		/// Default and Read change the native object, so they throw ConstException on a read-only
		/// wrapper; Write, Dump and Scale only use m_cptr.
		/// </summary>
		public unsafe void Default()
		{
			ON_3dmUnitsAndTolerances* ptr = this.m_ptr;
			if ((ptr) == (null))
			{
				throw new ConstException("On3dmUnitsAndTolerances", "Default");
			}
			UnsafeNativeMethods.Ond_3dmUnitsAndTolerances_Default(ptr);
			return ;
		}
		public unsafe bool Read(ref OnBinaryArchive arg1)
		{
			ON_3dmUnitsAndTolerances* ptr = this.m_ptr;
			if ((ptr) == (null))
			{
				throw new ConstException("On3dmUnitsAndTolerances", "Read");
			}
			ON_BinaryArchive* ptr0 = arg1.m_ptr;
			return UnsafeNativeMethods.Ond_3dmUnitsAndTolerances_Read(ptr, ptr0);
		}
		public unsafe bool Write(ref OnBinaryArchive arg1)
		{
			ON_BinaryArchive* ptr0 = arg1.m_ptr;
			return UnsafeNativeMethods.Ond_3dmUnitsAndTolerances_Write(this.m_cptr, ptr0);
		}
		public unsafe void Dump(ref OnTextLog arg1)
		{
			UnsafeNativeMethods.Ond_3dmUnitsAndTolerances_Dump(this.m_cptr, arg1.m_ptr);
		}
		/// <summary>
		/// Passes the unit system to the native Scale call on m_cptr and returns its result
		/// unchanged.
		/// </summary>
		public unsafe double Scale(OnEnumerations.unit_system arg1)
		{
			return UnsafeNativeMethods.Ond_3dmUnitsAndTolerances_Scale(this.m_cptr, ((ON.unit_system)arg1));
		}



		#region IDisposable Members

		/// <summary>
		/// Routes disposing true to the path that suppresses finalization, and false to the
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
	} //end of On3dmUnitsAndTolerances
} //end namespace
