/*
 * Gives managed code read and write access to a native object-attributes record. Each instance
 * holds two native pointers: m_cptr, which every getter and query uses, and m_ptr, which every
 * setter and every method that passes m_ptr needs. The read-only form leaves m_ptr null, so those
 * members throw ConstException. Plain fields are read and written directly at fixed byte offsets
 * in the native layout. Visibility, groups, display materials and similar behaviour go through
 * small static helpers that forward to native functions. Nested colours and rendering attributes
 * are returned as new wrappers around addresses inside this object, with this instance as owner.
 */
#pragma warning disable 1591

namespace MIROZO.OpenNURBS
{
  using ON = OnEnumerations;
  public partial class On3dmObjectAttributes : OnObject, IOn3dmObjectAttributes
  {
    /// <summary>
    /// Writable pointer, left null in the read-only form. Every setter and every method that uses
    /// it checks for null and throws ConstException. It has the same name as the base class field
    /// and hides it, so SetPointers assigns both explicitly.
    /// </summary>
    internal unsafe ON_3dmObjectAttributes* m_ptr = null; // non-const pointer to this instance of ON_3dmObjectAttributes

    /// <summary>
    /// Read pointer used by every getter and query. Both the read-only and the writable
    /// constructors set it. The writable constructors give it the same address as m_ptr.
    /// </summary>
    internal unsafe ON_3dmObjectAttributes* m_cptr = null; // const pointer to this instance of ON_3dmObjectAttributes

    /// <summary>
    /// Allocates sizeof(ON_3dmObjectAttributes) bytes with Module1.@new and passes that block to
    /// ON_3dmObjectAttributes_New. It then chains to the writable constructor with the returned
    /// pointer, handleDelete true and no owner.
    /// </summary>
    public unsafe On3dmObjectAttributes() : this(Module1.ON_3dmObjectAttributes_New((ON_3dmObjectAttributes*)Module1.@new((uint)sizeof(ON_3dmObjectAttributes))), true, null)
    {
    }

    /// <summary>
    /// Same allocation as the parameterless form, but the source's read pointer is also passed to
    /// the native call as a second argument. src must be an On3dmObjectAttributes: any other
    /// implementation of the interface fails the cast, and a null src fails when its m_cptr is
    /// read.
    /// </summary>
    public unsafe On3dmObjectAttributes(IOn3dmObjectAttributes src)
      : this(Module1.ON_3dmObjectAttributes_New((ON_3dmObjectAttributes*)Module1.@new((uint)sizeof(ON_3dmObjectAttributes)), ((On3dmObjectAttributes)src).m_cptr), true, null)
    {
    }

    /// <summary>
    /// Read-only form: only m_cptr is set, so every setter throws ConstException. The owner goes to
    /// the base, and no handleDelete value is passed.
    /// </summary>
    internal unsafe On3dmObjectAttributes(ON_3dmObjectAttributes* ptr, object owner) : base((ON_Object*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    /// <summary>
    /// Writable form: both pointers hold the same address, and handleDelete and owner go to the
    /// base unchanged.
    /// </summary>
    internal unsafe On3dmObjectAttributes(ON_3dmObjectAttributes* ptr, bool handleDelete, object owner) : base((ON_Object*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// Sets this class's pointers and the base class's pointers together. Each level declares its
    /// own m_cptr and m_ptr, so skipping the base assignments would leave base members using a
    /// different or null pointer. Passing null for ptr makes the wrapper read-only.
    /// </summary>
    internal unsafe void SetPointers(ON_3dmObjectAttributes* cptr, ON_3dmObjectAttributes* ptr)
    {
      m_cptr = cptr;  // const pointer
      m_ptr = ptr;    // non-const pointer
      base.m_cptr = (ON_Object*)cptr;
      base.m_ptr = (ON_Object*)ptr;
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool bConstOnly)
    {
      // Takes effect only while both pointers are still null and ptr is non-zero; otherwise
      // nothing changes and false is returned. With bConstOnly true only m_cptr is filled, giving
      // a read-only wrapper. The base then receives the same address and flag.
      if( null == m_cptr && null == m_ptr && ptr != System.IntPtr.Zero )
      {
        m_cptr = (ON_3dmObjectAttributes*)ptr.ToPointer();
        if( !bConstOnly )
          m_ptr = (ON_3dmObjectAttributes*)ptr.ToPointer();
        base.SetNativePointers(ptr, bConstOnly);
        return true;
      }
      return false;
    }

    /// <summary>
    /// A zero pointer gives null rather than an empty wrapper. For a const wrapper doDelete
    /// is ignored, so the wrapper never deletes the native object.
    /// </summary>
    public static unsafe On3dmObjectAttributes WrapNativePointer(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool isConst, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool doDelete, object owner)
    {
      if (ptr == System.IntPtr.Zero)
        return null;

      // The two-argument constructor is the read-only form and is passed the owner.
      if (isConst)
        return new On3dmObjectAttributes((ON_3dmObjectAttributes*)ptr.ToPointer(), owner);
      // Writable path: doDelete is passed on as handleDelete.
      return new On3dmObjectAttributes((ON_3dmObjectAttributes*)ptr.ToPointer(), doDelete, owner);
    }

    /// <summary>
    /// Same as the overload above, with no owner.
    /// </summary>
    public static unsafe On3dmObjectAttributes WrapNativePointer(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool isConst, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool doDelete)
    {
      if (ptr == System.IntPtr.Zero)
        return null;

      if (isConst)
        return new On3dmObjectAttributes((ON_3dmObjectAttributes*)ptr.ToPointer(), null);
      return new On3dmObjectAttributes((ON_3dmObjectAttributes*)ptr.ToPointer(), doDelete, null);
    }

    /// <summary>
    /// Only clears this class's two pointers; everything else is left to base.Dispose, which
    /// Dispose calls next.
    /// </summary>
    private unsafe void Cleanup()
    {
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// Returns a System.Guid, a value type, so the caller gets its own copy of the 16-byte
    /// identifier.
    /// </summary>
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe System.Guid CopyFromON_UUID(_GUID* uuid) => OnNative.ON_UUID_Get(uuid);

    /// <summary>
    /// Gives the native character buffer of an ON_wString. The getters pass it at once to new
    /// string(char*), which copies characters up to the first null character.
    /// </summary>
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe char* OnWString_Array(ON_wString* s) => OnNative.ON_wString_Array(s);

    // Guid
    public unsafe System.Guid m_uuid
    {
      // Read-only: the identifier sits at byte offset 12, which is 16 bytes (one Guid) before
      // m_name at 28. There is no setter.
      get{
				ON_3dmObjectAttributes* pThis = m_cptr;
        return CopyFromON_UUID ((_GUID*)((byte*)pThis + 12));}
    }

    // Name
    public unsafe string m_name
    {
      // Copies the string at byte offset 28 into a new managed string, so later native changes do
      // not alter a string already returned.
      get{
				ON_3dmObjectAttributes* pThis = m_cptr;
        return new string(OnWString_Array ((ON_wString*)((byte*)pThis + 28)));}
      // Needs the writable pointer. ON_wString_Set writes the value into the same native string
      // that the getter reads.
      set{
				ON_3dmObjectAttributes* pThis = m_ptr;
				if( pThis == null )
					throw new ConstException("On3dmObjectAttributes","property_m_name");
				Module1.ON_wString_Set((ON_wString*)((byte*)pThis + 28), value);}
    }

    // Url
    public unsafe string m_url
    {
      // Read-only: the string at byte offset 32 is copied out, and no setter is offered.
      get{
				ON_3dmObjectAttributes* pThis = m_cptr;
        return new string(OnWString_Array ((ON_wString*)((byte*)pThis + 32)));}
    }

    // LayerIndex
    public unsafe int m_layer_index
    {
			// The layer, linetype and material indices are 32-bit ints at byte offsets 36, 40 and
			// 44. They are read and written in place with no range check, so any int, negative
			// included, is stored exactly as given.
			get{
				ON_3dmObjectAttributes* pThis = m_cptr;
				return *(int*)((byte*)pThis + 36);}
			set{
				ON_3dmObjectAttributes* pThis = m_ptr;
				if( pThis == null )
					throw new ConstException("On3dmObjectAttributes","property_m_layer_index");
				*(int*)((byte*)pThis + 36) = value;}
    }

    // LinetypeIndex
    public unsafe int m_linetype_index
    {
			get{
				ON_3dmObjectAttributes* pThis = m_cptr;
				return *(int*)((byte*)pThis + 40);}
			set{
				ON_3dmObjectAttributes* pThis = m_ptr;
				if( pThis == null )
					throw new ConstException("On3dmObjectAttributes","property_m_linetype_index");
				*(int*)((byte*)pThis + 40) = value;}
    }

    // MaterialIndex
    public unsafe int m_material_index
    {
			get{
				ON_3dmObjectAttributes* pThis = m_cptr;
				return *(int*)((byte*)pThis + 44);}
			set{
				ON_3dmObjectAttributes* pThis = m_ptr;
				if( pThis == null )
					throw new ConstException("On3dmObjectAttributes","property_m_material_index");
				*(int*)((byte*)pThis + 44) = value;}
    }

    // RenderingAttributes
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe void OnObjectRenderingAttributes_CopyMaterials(MaterialRefNative* destination, MaterialRefNative* source) => OnNative.ON_ObjectRenderingAttributes_CopyMaterials(destination, source);

    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe void OnObjectRenderingAttributes_CopyMappings(MappingRefNative* destination, MappingRefNative* source) => OnNative.ON_ObjectRenderingAttributes_CopyMappings(destination, source);

    /// <summary>
    /// Explicit interface form: always wraps the rendering attributes at byte offset 48 through
    /// m_cptr in the read-only form, with this as owner, even when this wrapper is writable.
    /// </summary>
    unsafe IOnObjectRenderingAttributes IOn3dmObjectAttributes.m_rendering_attributes
    {
      get{
        ON_3dmObjectAttributes* pThis = m_cptr;
        ON_ObjectRenderingAttributes* rvCopy = (ON_ObjectRenderingAttributes*)((byte*)pThis + 48);
        return new OnObjectRenderingAttributes(rvCopy, this);}
    }

    /// <summary>
    /// Passes the address at byte offset 48 of this object, not a new allocation. When m_ptr is set
    /// it uses the writable form with handleDelete false and owner this; otherwise it uses the
    /// read-only form through m_cptr.
    /// </summary>
    public unsafe OnObjectRenderingAttributes m_rendering_attributes
    {
      get{
        ON_3dmObjectAttributes* pThis = m_ptr;
        if( null != pThis )
        {
          ON_ObjectRenderingAttributes* rvNonconstPtr = (ON_ObjectRenderingAttributes*)((byte*)pThis + 48);
          return new OnObjectRenderingAttributes(rvNonconstPtr, false, this);
        }
        else
        {
          ON_3dmObjectAttributes* pConstThis = m_cptr;
          ON_ObjectRenderingAttributes* rvCopy = (ON_ObjectRenderingAttributes*)((byte*)pConstThis + 48);
          return new OnObjectRenderingAttributes(rvCopy, this);
        }
      }
      // Copies value into the embedded attributes field by field instead of swapping pointers.
      // value is read through its const pointer, so a read-only wrapper is accepted, but a null
      // value fails when value.m_cptr is read.
      set{
        ON_3dmObjectAttributes* pThis = m_ptr;
        if( pThis == null )
          throw new ConstException("On3dmObjectAttributes","property_m_rendering_attributes");
        ON_ObjectRenderingAttributes* val = value.m_cptr; // value
        ON_ObjectRenderingAttributes* member_m_rendering_attributes = (ON_ObjectRenderingAttributes*)((byte*)pThis + 48);
        
        // The material list at offset 0 and the mapping list at offset 16 go through native copy
        // functions. The four single bytes at offsets 32 to 35 are then copied one at a time.
        OnObjectRenderingAttributes_CopyMaterials((MaterialRefNative*)member_m_rendering_attributes, (MaterialRefNative*)val);
        OnObjectRenderingAttributes_CopyMappings((MappingRefNative*)((byte*)member_m_rendering_attributes + 16), (MappingRefNative*)((byte*)val + 16));
        *((byte*)member_m_rendering_attributes + 32) = *((byte*)val + 32);
        *((byte*)member_m_rendering_attributes + 33) = *((byte*)val + 33);
        *((byte*)member_m_rendering_attributes + 34) = *((byte*)val + 34);
        *((byte*)member_m_rendering_attributes + 35) = *((byte*)val + 35);
      }
    }

    /// <summary>
    /// Interface form: a read-only colour wrapper at ((int*)pThis)+21, which is 21 × 4 = byte
    /// offset 84.
    /// </summary>
    unsafe IOnColor IOn3dmObjectAttributes.m_color
    {
      get{
        ON_3dmObjectAttributes* pThis = m_cptr;
        return new OnColor((ON_Color*)(((int*)pThis)+21), this);
      }
    }

    /// <summary>
    /// Same address, byte 84. It uses the writable form (handleDelete false, owner this) when m_ptr
    /// is set, otherwise the read-only form through m_cptr.
    /// </summary>
    public unsafe OnColor m_color
    {
      get{
        ON_3dmObjectAttributes* pThis = m_ptr;
        if( null != pThis )
        {
          return new OnColor((ON_Color*)(((int*)pThis)+21), false, this);}
        return new OnColor((ON_Color*)(((int*)m_cptr)+21), this);
      }
    }

    /// <summary>
    /// The plot colour is one int further on, at ((int*)pThis)+22 = byte 88, in the same read-only
    /// interface form.
    /// </summary>
    unsafe IOnColor IOn3dmObjectAttributes.m_plot_color
    {
      get{
        ON_3dmObjectAttributes* pThis = m_cptr;
        return new OnColor((ON_Color*)(((int*)pThis)+22), this);
      }
    }

    /// <summary>
    /// Same writable or read-only choice as m_color, at byte offset 88.
    /// </summary>
    public unsafe OnColor m_plot_color
    {
      get{
        ON_3dmObjectAttributes* pThis = m_ptr;
        if( null != pThis )
        {
          return new OnColor((ON_Color*)(((int*)pThis)+22), false, this);}
        return new OnColor((ON_Color*)(((int*)m_cptr)+22), this);
      }
    }

    // PlotWeightMM
    public unsafe double m_plot_weight_mm
    {
			// A double at byte offset 96, read and written in place with no range check, so
			// negative or NaN values are stored as given.
			get{
				ON_3dmObjectAttributes* pThis = m_cptr;
				return *(double*)((byte*)pThis + 96);}
			set{
				ON_3dmObjectAttributes* pThis = m_ptr;
				if( pThis == null )
					throw new ConstException("On3dmObjectAttributes","property_m_plot_weight_mm");
				*(double*)((byte*)pThis + 96) = value;}
    }

    // IOnObjectDecoration
    public unsafe OnEnumerations.object_decoration m_object_decoration
    {
			// Stored as an int at byte offset 104 and cast to the enum. Nothing is validated, so
			// an int matching no named member passes through unchanged.
			get{
				ON_3dmObjectAttributes* pThis = m_cptr;
				return (OnEnumerations.object_decoration)(*(int*)((byte*)pThis + 104));}
			set{
				ON_3dmObjectAttributes* pThis = m_ptr;
				if( pThis == null )
					throw new ConstException("On3dmObjectAttributes","property_m_object_decoration");
				*(int*)((byte*)pThis + 104) = (int)value;}
    }

    // WireDensity
    public unsafe int m_wire_density
    {
			// An int at byte offset 108, written exactly as given.
			get{
				ON_3dmObjectAttributes* pThis = m_cptr;
				return *(int*)((byte*)pThis + 108);}
			set{
				ON_3dmObjectAttributes* pThis = m_ptr;
				if( pThis == null )
					throw new ConstException("On3dmObjectAttributes","property_m_wire_density");
				*(int*)((byte*)pThis + 108) = value;}
    }

    // ViewportId
    public unsafe System.Guid m_viewport_id
    {
      // Read-only: copied out as a Guid from byte offset 112. The next field starts 16 bytes
      // later, at 128.
      get{
				ON_3dmObjectAttributes* pThis = m_cptr;
        return CopyFromON_UUID ((_GUID*)((byte*)pThis + 112));}
    }

    // IOnActiveSpace
    public unsafe OnEnumerations.active_space m_space
    {
			// Enum stored as an int at byte offset 128 and cast both ways with no range check.
			get{
				ON_3dmObjectAttributes* pThis = m_cptr;
				return (OnEnumerations.active_space)(*(int*)((byte*)pThis + 128));}
			set{
				ON_3dmObjectAttributes* pThis = m_ptr;
				if( pThis == null )
					throw new ConstException("On3dmObjectAttributes","property_m_space");
				*(int*)((byte*)pThis + 128) = (int)value;}
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe bool On3dmObjectAttributes_Transform(ON_3dmObjectAttributes* wrapper, ON_Xform* xform) => OnNative.ON_3dmObjectAttributes_Transform(wrapper, xform);

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool Transform(IOnXform xform)
    {
      ON_3dmObjectAttributes* pThis = m_ptr;
			if( pThis == null )
				throw new ConstException("On3dmObjectAttributes","Transform");
      ON_Xform* native_xform = ((OnXform)xform).m_cptr; // ON_Xform*
      return On3dmObjectAttributes_Transform (pThis, native_xform);
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe bool On3dmObjectAttributes_IsEqual(ON_3dmObjectAttributes* wrapper, ON_3dmObjectAttributes* arg2) => OnNative.ON_3dmObjectAttributes_op_Eq(wrapper, arg2);
    /// <summary>
    /// Null cases come first: a null left side equals only a null right side, and a non-null left
    /// side never equals null. Otherwise both read pointers go to the native equality, so two
    /// separate wrappers are compared natively rather than by reference. A right side that is not
    /// an On3dmObjectAttributes fails the cast.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public static unsafe bool operator == (On3dmObjectAttributes arg1, IOn3dmObjectAttributes arg2)
    {
      if ((object)arg1 == null) return (arg2 == null?true:false);
      if (arg2 != null){ON_3dmObjectAttributes* native_arg2 = ((On3dmObjectAttributes)arg2).m_cptr; // const ON_3dmObjectAttributes &
      return On3dmObjectAttributes_IsEqual (arg1.m_cptr, native_arg2);}
      return false;
    }
    /// <summary>
    /// Defined as the negation of ==, so the same null rules apply. For example, null != null gives
    /// false.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public static bool operator != (On3dmObjectAttributes arg1, IOn3dmObjectAttributes arg2)
    {
			return !(arg1==arg2);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe void On3dmObjectAttributes_Default(ON_3dmObjectAttributes* wrapper) => OnNative.ON_3dmObjectAttributes_Default(wrapper);

    /// <summary>
    /// Needs the writable pointer; the native Default call receives m_ptr.
    /// </summary>
    public unsafe void Default()
    {
      ON_3dmObjectAttributes* pThis = m_ptr;
			if( pThis == null )
				throw new ConstException("On3dmObjectAttributes","Default");
      On3dmObjectAttributes_Default (pThis);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe ON.object_mode On3dmObjectAttributes_Mode(ON_3dmObjectAttributes* wrapper) => OnNative.ON_3dmObjectAttributes_Mode(wrapper);

    /// <summary>
    /// Queries like this read through m_cptr, so they also work on read-only wrappers. ON is an
    /// alias for OnEnumerations, so these casts leave the value unchanged.
    /// </summary>
    public unsafe OnEnumerations.object_mode Mode()
    {
      ON_3dmObjectAttributes* pThis = m_cptr;
      return (OnEnumerations.object_mode)On3dmObjectAttributes_Mode (pThis);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe void On3dmObjectAttributes_SetMode(ON_3dmObjectAttributes* wrapper, ON.object_mode arg1) => OnNative.ON_3dmObjectAttributes_SetMode(wrapper, arg1);

    /// <summary>
    /// Setters of this kind throw ConstException on a read-only wrapper before any native call is
    /// made.
    /// </summary>
    public unsafe void SetMode(OnEnumerations.object_mode arg1)
    {
      ON_3dmObjectAttributes* pThis = m_ptr;
			if( pThis == null )
				throw new ConstException("On3dmObjectAttributes","SetMode");
      On3dmObjectAttributes_SetMode (pThis, (ON.object_mode)arg1);
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe bool On3dmObjectAttributes_IsInstanceDefinitionObject(ON_3dmObjectAttributes* wrapper) => OnNative.ON_3dmObjectAttributes_IsInstanceDefinitionObject(wrapper);

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool IsInstanceDefinitionObject()
    {
      ON_3dmObjectAttributes* pThis = m_cptr;
      return On3dmObjectAttributes_IsInstanceDefinitionObject (pThis);
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe bool On3dmObjectAttributes_IsVisible(ON_3dmObjectAttributes* wrapper) => OnNative.ON_3dmObjectAttributes_IsVisible(wrapper);

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool IsVisible()
    {
      ON_3dmObjectAttributes* pThis = m_cptr;
      return On3dmObjectAttributes_IsVisible (pThis);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe void On3dmObjectAttributes_SetVisible(ON_3dmObjectAttributes* wrapper, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool bVisible) => OnNative.ON_3dmObjectAttributes_SetVisible(wrapper, bVisible);

    public unsafe void SetVisible([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool bVisible)
    {
      ON_3dmObjectAttributes* pThis = m_ptr;
			if( pThis == null )
				throw new ConstException("On3dmObjectAttributes","SetVisible");
      On3dmObjectAttributes_SetVisible (pThis, bVisible);
    }

    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe ON.object_linetype_source On3dmObjectAttributes_LinetypeSource(ON_3dmObjectAttributes* wrapper) => OnNative.ON_3dmObjectAttributes_LinetypeSource(wrapper);

    public unsafe OnEnumerations.object_linetype_source LinetypeSource()
    {
      ON_3dmObjectAttributes* pThis = m_cptr;
      return (OnEnumerations.object_linetype_source)On3dmObjectAttributes_LinetypeSource (pThis);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe void On3dmObjectAttributes_SetLinetypeSource(ON_3dmObjectAttributes* wrapper, ON.object_linetype_source arg1) => OnNative.ON_3dmObjectAttributes_SetLinetypeSource(wrapper, arg1);

    public unsafe void SetLinetypeSource(OnEnumerations.object_linetype_source arg1)
    {
      ON_3dmObjectAttributes* pThis = m_ptr;
			if( pThis == null )
				throw new ConstException("On3dmObjectAttributes","SetLinetypeSource");
      On3dmObjectAttributes_SetLinetypeSource (pThis, (ON.object_linetype_source)arg1);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe ON.object_color_source On3dmObjectAttributes_ColorSource(ON_3dmObjectAttributes* wrapper) => OnNative.ON_3dmObjectAttributes_ColorSource(wrapper);

    public unsafe OnEnumerations.object_color_source ColorSource()
    {
      ON_3dmObjectAttributes* pThis = m_cptr;
      return (OnEnumerations.object_color_source)On3dmObjectAttributes_ColorSource (pThis);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe void On3dmObjectAttributes_SetColorSource(ON_3dmObjectAttributes* wrapper, ON.object_color_source arg1) => OnNative.ON_3dmObjectAttributes_SetColorSource(wrapper, arg1);

    public unsafe void SetColorSource(OnEnumerations.object_color_source arg1)
    {
      ON_3dmObjectAttributes* pThis = m_ptr;
			if( pThis == null )
				throw new ConstException("On3dmObjectAttributes","SetColorSource");
      On3dmObjectAttributes_SetColorSource (pThis, (ON.object_color_source)arg1);
    }

    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe ON.plot_color_source On3dmObjectAttributes_PlotColorSource(ON_3dmObjectAttributes* wrapper) => OnNative.ON_3dmObjectAttributes_PlotColorSource(wrapper);

    public unsafe OnEnumerations.plot_color_source PlotColorSource()
    {
      ON_3dmObjectAttributes* pThis = m_cptr;
      return (OnEnumerations.plot_color_source)On3dmObjectAttributes_PlotColorSource (pThis);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe void On3dmObjectAttributes_SetPlotColorSource(ON_3dmObjectAttributes* wrapper, ON.plot_color_source arg1) => OnNative.ON_3dmObjectAttributes_SetPlotColorSource(wrapper, arg1);

    public unsafe void SetPlotColorSource(OnEnumerations.plot_color_source arg1)
    {
      ON_3dmObjectAttributes* pThis = m_ptr;
			if( pThis == null )
				throw new ConstException("On3dmObjectAttributes","SetPlotColorSource");
      On3dmObjectAttributes_SetPlotColorSource (pThis, (ON.plot_color_source)arg1);
    }

    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe ON.plot_weight_source On3dmObjectAttributes_PlotWeightSource(ON_3dmObjectAttributes* wrapper) => OnNative.ON_3dmObjectAttributes_PlotWeightSource(wrapper);

    public unsafe OnEnumerations.plot_weight_source PlotWeightSource()
    {
      ON_3dmObjectAttributes* pThis = m_cptr;
      return (OnEnumerations.plot_weight_source)On3dmObjectAttributes_PlotWeightSource (pThis);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe void On3dmObjectAttributes_SetPlotWeightSource(ON_3dmObjectAttributes* wrapper, ON.plot_weight_source arg1) => OnNative.ON_3dmObjectAttributes_SetPlotWeightSource(wrapper, arg1);

    public unsafe void SetPlotWeightSource(OnEnumerations.plot_weight_source arg1)
    {
      ON_3dmObjectAttributes* pThis = m_ptr;
			if( pThis == null )
				throw new ConstException("On3dmObjectAttributes","SetPlotWeightSource");
      On3dmObjectAttributes_SetPlotWeightSource (pThis, (ON.plot_weight_source)arg1);
    }

    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe ON.display_mode On3dmObjectAttributes_DisplayMode(ON_3dmObjectAttributes* wrapper) => OnNative.ON_3dmObjectAttributes_DisplayMode(wrapper);

    public unsafe OnEnumerations.display_mode DisplayMode()
    {
      ON_3dmObjectAttributes* pThis = m_cptr;
      return (OnEnumerations.display_mode)On3dmObjectAttributes_DisplayMode (pThis);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe void On3dmObjectAttributes_SetDisplayMode(ON_3dmObjectAttributes* wrapper, ON.display_mode arg1) => OnNative.ON_3dmObjectAttributes_SetDisplayMode(wrapper, arg1);

    public unsafe void SetDisplayMode(OnEnumerations.display_mode arg1)
    {
      ON_3dmObjectAttributes* pThis = m_ptr;
			if( pThis == null )
				throw new ConstException("On3dmObjectAttributes","SetDisplayMode");
      On3dmObjectAttributes_SetDisplayMode (pThis, (ON.display_mode)arg1);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe uint On3dmObjectAttributes_ApplyParentalControl(ON_3dmObjectAttributes* wrapper, ON_3dmObjectAttributes* parent_attributes, uint control_limits) => OnNative.ON_3dmObjectAttributes_ApplyParentalControl(wrapper, parent_attributes, control_limits);

    /// <summary>
    /// Passes 0xffffffff as control_limits and otherwise matches the two-argument overload.
    /// parent_attributes must be an On3dmObjectAttributes and is read only through its const
    /// pointer. The native uint result is returned unchanged.
    /// </summary>
    public unsafe uint ApplyParentalControl(IOn3dmObjectAttributes parent_attributes)
    {
      ON_3dmObjectAttributes* pThis = m_ptr;
			if( pThis == null )
				throw new ConstException("On3dmObjectAttributes","ApplyParentalControl");
      ON_3dmObjectAttributes* native_parent_attributes = ((On3dmObjectAttributes)parent_attributes).m_cptr; // const ON_3dmObjectAttributes*
      return On3dmObjectAttributes_ApplyParentalControl (pThis, native_parent_attributes, 0xffffffff);
    }
    /// <summary>
    /// This object is passed through m_ptr, so a read-only wrapper throws. The parent is passed
    /// through m_cptr, so it may be read-only.
    /// </summary>
    public unsafe uint ApplyParentalControl(IOn3dmObjectAttributes parent_attributes, uint control_limits)
    {
      ON_3dmObjectAttributes* pThis = m_ptr;
			if( pThis == null )
				throw new ConstException("On3dmObjectAttributes","ApplyParentalControl");
      ON_3dmObjectAttributes* native_parent_attributes = ((On3dmObjectAttributes)parent_attributes).m_cptr; // const ON_3dmObjectAttributes*
      return On3dmObjectAttributes_ApplyParentalControl (pThis, native_parent_attributes, control_limits);
    }

    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe ON.object_material_source On3dmObjectAttributes_MaterialSource(ON_3dmObjectAttributes* wrapper) => OnNative.ON_3dmObjectAttributes_MaterialSource(wrapper);

    public unsafe OnEnumerations.object_material_source MaterialSource()
    {
      ON_3dmObjectAttributes* pThis = m_cptr;
      return (OnEnumerations.object_material_source)On3dmObjectAttributes_MaterialSource (pThis);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe void On3dmObjectAttributes_SetMaterialSource(ON_3dmObjectAttributes* wrapper, ON.object_material_source ms) => OnNative.ON_3dmObjectAttributes_SetMaterialSource(wrapper, ms);

    public unsafe void SetMaterialSource(OnEnumerations.object_material_source ms)
    {
      ON_3dmObjectAttributes* pThis = m_ptr;
			if( pThis == null )
				throw new ConstException("On3dmObjectAttributes","SetMaterialSource");
      On3dmObjectAttributes_SetMaterialSource (pThis, (ON.object_material_source)ms);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe int On3dmObjectAttributes_GroupCount(ON_3dmObjectAttributes* wrapper) => OnNative.ON_3dmObjectAttributes_GroupCount(wrapper);

    public unsafe int GroupCount()
    {
      ON_3dmObjectAttributes* pThis = m_cptr;
      return On3dmObjectAttributes_GroupCount (pThis);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe int On3dmObjectAttributes_GetGroupList(ON_3dmObjectAttributes* wrapper, GroupIdBuffer* group_list) => OnNative.ON_3dmObjectAttributes_GetGroupList(wrapper, group_list);

    /// <summary>
    /// This object is read through m_cptr, but arg1 is passed through its writable pointer m_ptr.
    /// The ref modifier is never used to replace arg1, and the int result comes straight from
    /// native code.
    /// </summary>
    public unsafe int GetGroupList(ref Arrayint arg1)
    {
      ON_3dmObjectAttributes* pThis = m_cptr;
      GroupIdBuffer* group_list = arg1.m_ptr; // ON_SimpleArray<int>*
      return On3dmObjectAttributes_GetGroupList (pThis, group_list);
    }

    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe int On3dmObjectAttributes_TopGroup(ON_3dmObjectAttributes* wrapper) => OnNative.ON_3dmObjectAttributes_TopGroup(wrapper);

    public unsafe int TopGroup()
    {
      ON_3dmObjectAttributes* pThis = m_cptr;
      return On3dmObjectAttributes_TopGroup (pThis);
    }

    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe int On3dmObjectAttributes_IsInGroup(ON_3dmObjectAttributes* wrapper, int groupId) => OnNative.ON_3dmObjectAttributes_IsInGroup(wrapper, groupId);

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool IsInGroup(int groupId)
    {
      ON_3dmObjectAttributes* pThis = m_cptr;
      return 1 == On3dmObjectAttributes_IsInGroup (pThis, groupId) ? true : false;
    }

    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe int On3dmObjectAttributes_IsInGroups(ON_3dmObjectAttributes* wrapper, GroupIdBuffer* group_list) => OnNative.ON_3dmObjectAttributes_IsInGroups(wrapper, group_list);

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool IsInGroups(IArrayint arg1)
    {
      ON_3dmObjectAttributes* pThis = m_cptr;
      GroupIdBuffer* group_list = ((Arrayint)arg1).m_cptr; // const ON_SimpleArray<int>*
      return 1 == On3dmObjectAttributes_IsInGroups (pThis, group_list) ? true : false;
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe void On3dmObjectAttributes_AddToGroup(ON_3dmObjectAttributes* wrapper, int arg1) => OnNative.ON_3dmObjectAttributes_AddToGroup(wrapper, arg1);

    /// <summary>
    /// Every group edit needs the writable pointer. The group number reaches native code with no
    /// managed check.
    /// </summary>
    public unsafe void AddToGroup(int arg1)
    {
      ON_3dmObjectAttributes* pThis = m_ptr;
			if( pThis == null )
				throw new ConstException("On3dmObjectAttributes","AddToGroup");
      On3dmObjectAttributes_AddToGroup (pThis, arg1);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe void On3dmObjectAttributes_RemoveFromGroup(ON_3dmObjectAttributes* wrapper, int arg1) => OnNative.ON_3dmObjectAttributes_RemoveFromGroup(wrapper, arg1);

    public unsafe void RemoveFromGroup(int arg1)
    {
      ON_3dmObjectAttributes* pThis = m_ptr;
			if( pThis == null )
				throw new ConstException("On3dmObjectAttributes","RemoveFromGroup");
      On3dmObjectAttributes_RemoveFromGroup (pThis, arg1);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe void On3dmObjectAttributes_RemoveFromTopGroup(ON_3dmObjectAttributes* wrapper) => OnNative.ON_3dmObjectAttributes_RemoveFromTopGroup(wrapper);

    public unsafe void RemoveFromTopGroup()
    {
      ON_3dmObjectAttributes* pThis = m_ptr;
			if( pThis == null )
				throw new ConstException("On3dmObjectAttributes","RemoveFromTopGroup");
      On3dmObjectAttributes_RemoveFromTopGroup (pThis);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe void On3dmObjectAttributes_RemoveFromAllGroups(ON_3dmObjectAttributes* wrapper) => OnNative.ON_3dmObjectAttributes_RemoveFromAllGroups(wrapper);

    public unsafe void RemoveFromAllGroups()
    {
      ON_3dmObjectAttributes* pThis = m_ptr;
			if( pThis == null )
				throw new ConstException("On3dmObjectAttributes","RemoveFromAllGroups");
      On3dmObjectAttributes_RemoveFromAllGroups (pThis);
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe bool On3dmObjectAttributes_FindDisplayMaterialRef(ON_3dmObjectAttributes* wrapper, ON_DisplayMaterialRef* search_material, ON_DisplayMaterialRef* found_material) => OnNative.ON_3dmObjectAttributes_FindDisplayMaterialRef(wrapper, search_material, found_material);

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool FindDisplayMaterialRef(IOnDisplayMaterialRef search_material, OnDisplayMaterialRef found_material)
    {
      // search_material must be an OnDisplayMaterialRef and is passed through its read pointer. A
      // null found_material becomes a null native pointer; otherwise its m_ptr is passed.
      ON_3dmObjectAttributes* pThis = m_cptr;
      ON_DisplayMaterialRef* native_search_material = ((OnDisplayMaterialRef)search_material).m_cptr; // const ON_DisplayMaterialRef &
      ON_DisplayMaterialRef* native_found_material = (found_material==null)?(ON_DisplayMaterialRef*)0:found_material.m_ptr; // ON_DisplayMaterialRef*
      return On3dmObjectAttributes_FindDisplayMaterialRef (pThis, native_search_material, native_found_material);
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe bool On3dmObjectAttributes_AddDisplayMaterialRef(ON_3dmObjectAttributes* wrapper, ON_DisplayMaterialRef display_material) => OnNative.ON_3dmObjectAttributes_AddDisplayMaterialRef(wrapper, display_material);

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool AddDisplayMaterialRef(IOnDisplayMaterialRef display_material)
    {
      // The native call takes the display material by value, so the struct behind the argument's
      // read pointer is copied into the call.
      ON_3dmObjectAttributes* pThis = m_ptr;
			if( pThis == null )
				throw new ConstException("On3dmObjectAttributes","AddDisplayMaterialRef");
      ON_DisplayMaterialRef* native_display_material = ((OnDisplayMaterialRef)display_material).m_cptr; // const ON_DisplayMaterialRef &
      return On3dmObjectAttributes_AddDisplayMaterialRef (pThis, *native_display_material);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe void On3dmObjectAttributes_RemoveAllDisplayMaterialRefs(ON_3dmObjectAttributes* wrapper) => OnNative.ON_3dmObjectAttributes_RemoveAllDisplayMaterialRefs(wrapper);

    /// <summary>
    /// Needs the writable pointer, like the other display-material edits.
    /// </summary>
    public unsafe void RemoveAllDisplayMaterialRefs()
    {
      ON_3dmObjectAttributes* pThis = m_ptr;
			if( pThis == null )
				throw new ConstException("On3dmObjectAttributes","RemoveAllDisplayMaterialRefs");
      On3dmObjectAttributes_RemoveAllDisplayMaterialRefs (pThis);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe int On3dmObjectAttributes_DisplayMaterialRefCount(ON_3dmObjectAttributes* wrapper) => OnNative.ON_3dmObjectAttributes_DisplayMaterialRefCount(wrapper);

    public unsafe int DisplayMaterialRefCount()
    {
      ON_3dmObjectAttributes* pThis = m_cptr;
      return On3dmObjectAttributes_DisplayMaterialRefCount (pThis);
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public virtual unsafe bool Equals(IOn3dmObjectAttributes other)
    {
      if (null == other)
        return false;
      On3dmObjectAttributes x = (On3dmObjectAttributes)other;
      return (On3dmObjectAttributes_IsEqual(m_cptr,x.m_cptr)) ? true : false;
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe ON_3dmObjectAttributes* On3dmObjectAttributes_Duplicate(ON_3dmObjectAttributes* ptr_to_wrapper) => OnNative.ON_3dmObjectAttributes_Duplicate(ptr_to_wrapper);

    /// <summary>
    /// Duplicates from the read pointer, so read-only wrappers can be duplicated. The result is
    /// wrapped writable with handleDelete true and no owner, and a null native result gives null.
    /// </summary>
    public unsafe On3dmObjectAttributes Duplicate()
    {
      ON_3dmObjectAttributes* rvnonconst = On3dmObjectAttributes_Duplicate(m_cptr);
      if( null == rvnonconst ) return null;
      return new On3dmObjectAttributes(rvnonconst, true, null);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe ON_3dmObjectAttributes* Cast(ON_Object* from) => OnNative.ON_3dmObjectAttributes_Cast(from);

    /// <summary>
    /// Casts through from.m_ptr, the writable pointer. A hit is wrapped writable with handleDelete
    /// false and from as owner; a null native result gives null.
    /// </summary>
    public static unsafe On3dmObjectAttributes Cast(OnObject from)
    {
      ON_3dmObjectAttributes* rvfrom = Cast(from.m_ptr);
      return (null == rvfrom)?null:new On3dmObjectAttributes(rvfrom, false, (object)from);
    }
    [System.Security.SuppressUnmanagedCodeSecurity]
    static unsafe ON_3dmObjectAttributes* ConstCast(ON_Object* from) => OnNative.ON_3dmObjectAttributes_Cast(from);

    /// <summary>
    /// Casts through the const pointer instead and returns a read-only wrapper owned by from. Both
    /// static cast helpers call the same native function.
    /// </summary>
    public static unsafe IOn3dmObjectAttributes ConstCast(IOnObject from)
    {
      ON_3dmObjectAttributes* rvfrom = ConstCast(((OnObject)from).m_cptr);
      return (null == rvfrom)?null:new On3dmObjectAttributes(rvfrom, (object)from);
    }

    /// <summary>
    /// Cleanup runs first, and base.Dispose(true) sits in finally so it runs even if Cleanup
    /// throws. With disposing false, Cleanup is skipped and only the base is called.
    /// </summary>
    protected override void Dispose(bool disposing)
    {
      if (disposing)
      {
        try{Cleanup();}
        finally{base.Dispose(true);}
      }
      else
        base.Dispose(false);
    }

    /// <summary>
    /// Calls the native lookup directly through m_cptr, so read-only wrappers work.
    /// display_material_id is passed by ref so the native call can write it, and the bool is
    /// returned as given.
    /// </summary>
    public unsafe bool FindDisplayMaterialId(System.Guid viewport_id, ref System.Guid display_material_id)
    {
      return Module1.ON_3dmObjectAttributes_FindDisplayMaterialId(m_cptr, viewport_id, ref display_material_id);
    }
  }
}

#pragma warning restore 1591
