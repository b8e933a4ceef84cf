/*
 * Wraps a native ON_3dmSettings structure for managed code, either allocating and owning a fresh
 * one or viewing one that lives elsewhere. Two pointers carry the state: constPtr serves every
 * read, while m_ptr is set only for writable wrappers, and each setter or mutating method throws
 * ConstException when m_ptr is null. Nested members are exposed by building child wrappers over
 * field addresses inside the native struct, with this object passed to them as owner. m_bDoDelete
 * decides whether Dispose or the finalizer runs the native destructor and frees m_ptr, and after
 * either has run both pointers are null.
 */
namespace MIROZO.OpenNURBS
{
/// <summary>
/// Enables the application user to modify some of the settings that
/// control the behavior of a Rhinoceros model.
/// </summary>
public class On3dmSettings : IOn3dmSettings, System.IDisposable
{
  /// <summary>
  /// Writable pointer. It is null for a read-only view, which makes every setter, Default and Read
  /// throw ConstException. It is also the only pointer that disposal frees.
  /// </summary>
  internal unsafe ON_3dmSettings* m_ptr = null;
  /// <summary>
  /// Pointer used for all reads, for Write, for Dump and for InternalPointer. Every constructor
  /// that takes or creates a writable pointer sets it equal to m_ptr.
  /// </summary>
  internal unsafe ON_3dmSettings* constPtr = null;
  /// <summary>
  /// Holding this reference keeps the owner object reachable by the garbage collector for as long
  /// as this wrapper is reachable.
  /// </summary>
  internal object m_pOwnerObject = null;
  /// <summary>
  /// True when this wrapper must run the native destructor and free m_ptr on disposal. Disposal
  /// clears it, so the native memory is freed at most once.
  /// </summary>
  internal bool m_bDoDelete;

  /// <summary>
  /// Allocates a native block with Module1.@new, constructs a default ON_3dmSettings in it through
  /// Module1.ON_3dmSettings_New and owns the result.
  /// </summary>
  public unsafe On3dmSettings()
  {
    m_bDoDelete = true;
    ON_3dmSettings* p;
    ON_3dmSettings* ptr = (ON_3dmSettings*)Module1.@new(1000u);
    try
    {
      // A null allocation skips construction and leaves both pointers null, with m_bDoDelete still
      // true.
      if( ptr!=null )
      {
      p = Module1.ON_3dmSettings_New(ptr);
      }
      else
      p = null;
    }
    catch(System.Exception)
    {
      // If native construction throws, the raw block is released before the exception is rethrown,
      // so nothing leaks and the pointer fields are never assigned.
      Module1.delete(ptr);
      throw;
    }
    // Both pointers refer to the same owned struct, so this wrapper is writable.
    m_ptr = p;
    constPtr = p;
  }

  /// <summary>
  /// Copy constructor: builds a new owned native copy of the settings read through other's
  /// constPtr. other must be an On3dmSettings, otherwise the cast throws InvalidCastException; a
  /// null other throws NullReferenceException when constPtr is read.
  /// </summary>
  public unsafe On3dmSettings(IOn3dmSettings other)
  {
    On3dmSettings temp = (On3dmSettings)other;
    m_bDoDelete = true;
    ON_3dmSettings* p;
    ON_3dmSettings* const_ptr_other = temp.constPtr;
    ON_3dmSettings* ptr = (ON_3dmSettings*)Module1.@new(1000u);
    try
    {
      if( ptr!=null )
      {
        // The source is reached only through its const pointer, so a read-only wrapper can be
        // copied into a new writable, owning one.
        p = Module1.ON_3dmSettings_New(ptr, const_ptr_other);
      }
      else
      p = null;
    }
    catch(System.Exception)
    {
      Module1.delete(ptr);
      throw;
    }
    m_ptr = p;
    constPtr = p;
  }

  /// <summary>
  /// Leaves the wrapper with no pointers and m_bDoDelete at its default false, so a derived class
  /// can attach a pointer later through SetNativePointers and SetDoDeleteFlag. The argument is not
  /// used.
  /// </summary>
  protected unsafe On3dmSettings(System.ValueType s)
  {
    m_ptr = null;
    constPtr = null;
  }

  /// <summary>
  /// Read-only view: m_ptr stays null so setters throw, and m_bDoDelete is false so disposal never
  /// frees ptr.
  /// </summary>
  internal unsafe On3dmSettings(ON_3dmSettings* ptr, object owner)
  {
    constPtr = ptr;
    m_ptr = null; // const
    m_bDoDelete = false;
    m_pOwnerObject = owner;
  }

  /// <summary>
  /// Writable view of ptr. handleDelete true hands ownership to this wrapper, so its disposal
  /// destroys and frees ptr.
  /// </summary>
  internal unsafe On3dmSettings(ON_3dmSettings* ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool handleDelete)
  {
    m_bDoDelete = handleDelete;
    m_ptr = ptr;
    constPtr = ptr;
    m_pOwnerObject = null;
  }

  /// <summary>
  /// Same as the two-argument form, but it also keeps owner reachable while this wrapper lives.
  /// </summary>
  internal unsafe On3dmSettings(ON_3dmSettings* ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool handleDelete, object owner)
  {
    m_bDoDelete = handleDelete;
    m_ptr = ptr;
    constPtr = ptr;
    m_pOwnerObject = owner;
  }

  /// <summary>
  /// Stops this wrapper from freeing the native struct while both pointers stay usable. Whoever
  /// takes over the struct must free it.
  /// </summary>
  internal virtual void ReleaseOwnership()
  {
    m_bDoDelete = false;
  }

  /// <summary>
  /// Replaces both pointers without freeing what they held and without touching m_bDoDelete. A
  /// non-null cptr with a null ptr makes the wrapper read-only.
  /// </summary>
  internal unsafe void SetPointers(ON_3dmSettings* cptr, ON_3dmSettings* ptr)
  {
    constPtr = cptr;
    m_ptr = ptr;
  }

  protected void SetDoDeleteFlag([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool on)
  {
    m_bDoDelete = on;
  }

  [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
  protected unsafe bool SetNativePointers(System.IntPtr ptr, 
                 [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool bConstOnly)
  {
    bool rc = false;
    // Attaches ptr only to a wrapper that has no pointers yet and only when ptr is non-zero;
    // otherwise it returns false and changes nothing. For example, a wrapper made with the
    // protected constructor accepts one call, and a second call returns false.
    if(null==constPtr && null==m_ptr && System.IntPtr.Zero!=ptr)
    {
      rc = true;
      constPtr = (ON_3dmSettings *)ptr.ToPointer();
      // With bConstOnly true only constPtr is set, which gives a read-only view.
      if(!bConstOnly)
        m_ptr = (ON_3dmSettings *)ptr.ToPointer();
    }
    return rc;
  }

  protected void SetOwnerReference(object owner)
  {
    m_pOwnerObject = owner;
  }

  public unsafe System.IntPtr InternalPointer
  {
    get {
      // Exposes constPtr, so a read-only wrapper still reports its address. After disposal the
      // result is IntPtr.Zero.
      System.IntPtr rc = new System.IntPtr(constPtr);
      return rc;
    }
  }

  #region ObjBase Members

  /// <summary>
  /// Runs on the Dispose(true) path. It frees only through m_ptr, so a read-only wrapper never
  /// frees memory. Nothing is freed while Module1.g_InShutDown is set.
  /// </summary>
  private unsafe void DeleteNativeAndSuppressFinalize ()
  {
    ON_3dmSettings* p = m_ptr;
    if (null != p && m_bDoDelete && !Module1.g_InShutDown)
    {
      // The native destructor runs while the block is still allocated, and only after that is the
      // block released.
      Module1.ON_3dmSettings_Dtor(p);
      Module1.delete (p);
    }
    // Clearing the flag and both pointers makes any later disposal find p null and free nothing.
    m_bDoDelete = false;
    m_ptr = null;
    constPtr = null;
    System.GC.SuppressFinalize(this);
  }

  /// <summary>
  /// Finalizer path: the same release and clearing as DeleteNativeAndSuppressFinalize, without the
  /// call to the garbage collector.
  /// </summary>
  private unsafe void DeleteNative ()
  {
    ON_3dmSettings* p = m_ptr;
    if (null != p && m_bDoDelete && !Module1.g_InShutDown)
    {
      Module1.ON_3dmSettings_Dtor(p);
      Module1.delete (p);
    }
    m_bDoDelete = false;
    m_ptr = null;
    constPtr = null;
  }

  /// <summary>
  /// Returns null for a zero pointer. With isConst the doDelete argument is ignored and
  /// the wrapper never frees the memory.
  /// </summary>
  public unsafe static On3dmSettings WrapNativePointer(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]   bool isConst, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]   bool doDelete, object owner)
  {
    // Example: WrapNativePointer(p, false, true, o) gives a writable wrapper that frees p on
    // Dispose, while WrapNativePointer(p, false, false, o) gives a writable view that leaves p
    // alone.
    if(ptr==System.IntPtr.Zero)return null;
    if(isConst)
      return new On3dmSettings(((ON_3dmSettings *)ptr.ToPointer()), owner);
    return new On3dmSettings(((ON_3dmSettings *)ptr.ToPointer()), doDelete, owner);
  }

  public unsafe static On3dmSettings WrapNativePointer(System.IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]   bool isConst, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]   bool doDelete)
  {
    // Same rules as the four-argument overload, but the wrapper keeps no owner object reachable.
    if(ptr==System.IntPtr.Zero)return null;
    if(isConst)
      return new On3dmSettings(((ON_3dmSettings *)ptr.ToPointer()), null);
    return new On3dmSettings(((ON_3dmSettings *)ptr.ToPointer()), doDelete, null);
  }
  #endregion

  /////////////////////////////////////////////////////////////////////////
  // memory settings generated from ON_3dmSettings
  /// <summary>last opened or saved .3dm file name</summary>
  public unsafe string m_model_URL
  {
    get
    {
      // Builds a new managed string from the buffer that Module1.ON_wString_Array returns, so
      // later changes to the native name do not show in the returned string. There is no setter.
      return new string(Module1.ON_wString_Array(&constPtr->m_model_URL));
    }
  }

  /// <summary>
  /// The explicit interface getters return child wrappers built from constPtr with the read-only
  /// constructor form, even when this wrapper is writable. A writable child comes only from the
  /// class-typed property.
  /// </summary>
  unsafe IOn3dPoint IOn3dmSettings.m_model_basepoint
  {
    get
    {
      return new On3dPoint(&constPtr->m_model_basepoint, this);
    }
  }

  /// <summary>location of model origin</summary>
  public unsafe On3dPoint m_model_basepoint
  {
    get
    {
      // A writable wrapper hands out a child built with false for its delete argument and with
      // this as owner. The child points into this wrapper's native struct, so it must not be used
      // after this wrapper has freed that struct.
      ON_3dmSettings* ptr = m_ptr;
      if(null==ptr)
        return new On3dPoint(&constPtr->m_model_basepoint, this);
      // There is no setter, so changes to the base point go through the returned child.
      return new On3dPoint(&ptr->m_model_basepoint, false, this);
    }
  }

  unsafe IOnEarthAnchorPoint IOn3dmSettings.m_earth_anchor_point
  {
    get
    {
      return new OnEarthAnchorPoint(&constPtr->m_earth_anchor_point, this);
    }
  }

  /// <summary>earth location of model's origin (0,0,0)</summary>
  public unsafe OnEarthAnchorPoint m_earth_anchor_point
  {
    get
    {
      ON_3dmSettings* ptr = m_ptr;
      if(null==ptr)
        return new OnEarthAnchorPoint(&constPtr->m_earth_anchor_point, this);
      return new OnEarthAnchorPoint(&ptr->m_earth_anchor_point, false, this);
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      // The check comes first, so a read-only view throws before any native call.
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_earth_anchor_point");}
      // The new value is copied into the existing field by a native setter, and the address of the
      // field does not change, so children handed out earlier still point at the same place.
      // value.ConstPointer supplies the source.
      Module1.ON_3dmSettings_set_m_earth_anchor_point(&ptr->m_earth_anchor_point, value.ConstPointer);
      }
    }
  }

  unsafe IOn3dmUnitsAndTolerances IOn3dmSettings.m_ModelUnitsAndTolerances
  {
    get
    {
      return new On3dmUnitsAndTolerances(&constPtr->m_ModelUnitsAndTolerances, this);
    }
  }

  public unsafe On3dmUnitsAndTolerances m_ModelUnitsAndTolerances
  {
    get
    {
      ON_3dmSettings* ptr = m_ptr;
      if(null==ptr)
        return new On3dmUnitsAndTolerances(&constPtr->m_ModelUnitsAndTolerances, this);
      return new On3dmUnitsAndTolerances(&ptr->m_ModelUnitsAndTolerances, false, this);
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_ModelUnitsAndTolerances");}
      // value.m_cptr is the source read by the native setter. A null value throws
      // NullReferenceException before the native call is made.
      Module1.ON_3dmSettings_set_m_ModelUnitsAndTolerances(&ptr->m_ModelUnitsAndTolerances, value.m_cptr);
      }
    }
  }

  unsafe IOn3dmUnitsAndTolerances IOn3dmSettings.m_PageUnitsAndTolerances
  {
    get
    {
      return new On3dmUnitsAndTolerances(&constPtr->m_PageUnitsAndTolerances, this);
    }
  }

  public unsafe On3dmUnitsAndTolerances m_PageUnitsAndTolerances
  {
    get
    {
      ON_3dmSettings* ptr = m_ptr;
      if(null==ptr)
        return new On3dmUnitsAndTolerances(&constPtr->m_PageUnitsAndTolerances, this);
      return new On3dmUnitsAndTolerances(&ptr->m_PageUnitsAndTolerances, false, this);
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_PageUnitsAndTolerances");}
      Module1.ON_3dmSettings_set_m_ModelUnitsAndTolerances(&ptr->m_PageUnitsAndTolerances, value.m_cptr);
      }
    }
  }

  unsafe IOnMeshParameters IOn3dmSettings.m_RenderMeshSettings
  {
    get
    {
      return new OnMeshParameters(&constPtr->m_RenderMeshSettings, this);
    }
  }

  /// <summary>
  /// render mesh defaults for rendering
  /// </summary>
  public unsafe OnMeshParameters m_RenderMeshSettings
  {
    // There is no setter. On a writable wrapper the returned child points at the render mesh field
    // inside this struct.
    get
    {
      ON_3dmSettings* ptr = m_ptr;
      if(null==ptr)
        return new OnMeshParameters(&constPtr->m_RenderMeshSettings, this);
      return new OnMeshParameters(&ptr->m_RenderMeshSettings, false, this);
    }
  }

  unsafe IOnMeshParameters IOn3dmSettings.m_CustomRenderMeshSettings
  {
    get
    {
      return new OnMeshParameters(&constPtr->m_CustomRenderMeshSettings, this);
    }
  }

  public unsafe OnMeshParameters m_CustomRenderMeshSettings
  {
    get
    {
      ON_3dmSettings* ptr = m_ptr;
      if(null==ptr)
        return new OnMeshParameters(&constPtr->m_CustomRenderMeshSettings, this);
      return new OnMeshParameters(&ptr->m_CustomRenderMeshSettings, false, this);
    }
  }

  unsafe IOnMeshParameters IOn3dmSettings.m_AnalysisMeshSettings
  {
    get
    {
      // Read through constPtr, like every explicit interface getter.
      return new OnMeshParameters(&constPtr->m_AnalysisMeshSettings, this);
    }
  }

  public unsafe OnMeshParameters m_AnalysisMeshSettings
  {
    get
    {
      ON_3dmSettings* ptr = m_ptr;
      if(null==ptr)
        return new OnMeshParameters(&constPtr->m_AnalysisMeshSettings, this);
      return new OnMeshParameters(&ptr->m_AnalysisMeshSettings, false, this);
    }
  }

  unsafe IOn3dmAnnotationSettings IOn3dmSettings.m_AnnotationSettings
  {
    get
    {
      return new On3dmAnnotationSettings(&constPtr->m_AnnotationSettings, this);
    }
  }

  public unsafe On3dmAnnotationSettings m_AnnotationSettings
  {
    get
    {
      ON_3dmSettings* ptr = m_ptr;
      if(null==ptr)
        return new On3dmAnnotationSettings(&constPtr->m_AnnotationSettings, this);
      return new On3dmAnnotationSettings(&ptr->m_AnnotationSettings, false, this);
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_AnnotationSettings");}
      Module1.ON_3dmSettings_set_m_AnnotationSettings(&ptr->m_AnnotationSettings, value.m_cptr);
      }
    }
  }

  unsafe IArrayOn3dmConstructionPlane IOn3dmSettings.m_named_cplanes
  {
    get
    {
      // The array wrapper is built over the native array field itself, not over a copy of its
      // items.
      return new ArrayOn3dmConstructionPlane(&constPtr->m_named_cplanes, this);
    }
  }

  /// <summary>
  /// Named construction planes that have been saved in the .3dm file
  /// </summary>
  public unsafe ArrayOn3dmConstructionPlane m_named_cplanes
  {
    get
    {
      ON_3dmSettings* ptr = m_ptr;
      if(null==ptr)
        return new ArrayOn3dmConstructionPlane(&constPtr->m_named_cplanes, this);
      // A writable child, so the array it wraps is the one stored in this struct.
      return new ArrayOn3dmConstructionPlane(&ptr->m_named_cplanes, false, this);
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_named_cplanes");}
      // The native setter copies the whole source array into the field.
      Module1.ON_3dmSettings_set_m_named_cplanes(&ptr->m_named_cplanes, value.m_cptr);
      }
    }
  }

  unsafe IArrayOn3dmView IOn3dmSettings.m_named_views
  {
    get
    {
      // Read-only array wrapper over the saved named views.
      return new ArrayOn3dmView(&constPtr->m_named_views, this);
    }
  }

  /// <summary>
  /// Named views that have been saved in the .3dm file
  /// </summary>
  public unsafe ArrayOn3dmView m_named_views
  {
    get
    {
      ON_3dmSettings* ptr = m_ptr;
      if(null==ptr)
        return new ArrayOn3dmView(&constPtr->m_named_views, this);
      // A writable array wrapper over the field inside this struct.
      return new ArrayOn3dmView(&ptr->m_named_views, false, this);
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_named_views");}
      Module1.ON_3dmSettings_set_m_named_views(&ptr->m_named_views, value.m_cptr);
      }
    }
  }

  unsafe IArrayOn3dmView IOn3dmSettings.m_views
  {
    get
    {
      // Read-only array wrapper over the unnamed saved views.
      return new ArrayOn3dmView(&constPtr->m_views, this);
    }
  }

  /// <summary>
  /// Saved model views that are not named
  /// </summary>
  public unsafe ArrayOn3dmView m_views
  {
    get
    {
      ON_3dmSettings* ptr = m_ptr;
      if(null==ptr)
        return new ArrayOn3dmView(&constPtr->m_views, this);
      // A writable array wrapper over the field inside this struct.
      return new ArrayOn3dmView(&ptr->m_views, false, this);
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_views");}
      Module1.ON_3dmSettings_set_m_named_views(&ptr->m_views, value.m_cptr);
      }
    }
  }

  /// <summary>
  /// id of the active view
  /// </summary>
  public unsafe System.Guid m_active_view_id
  {
    get
    {
      // The id comes back as a copied System.Guid value, and it cannot be set through this class.
      return Module1.CopyFromON_UUID(&constPtr->m_active_view_id);
    }
  }

  /// <summary>
  /// index of current layer in layer table
  /// </summary>
  public unsafe int m_current_layer_index
  {
    get
    {
      // The getter reads through constPtr, so it works on read-only views too. The setter writes
      // the int straight into the native field, with no range check here.
      return constPtr->m_current_layer_index;
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_current_layer_index");}
      ptr->m_current_layer_index = value;
      }
    }
  }

  /// <summary>
  /// index of current material in material table
  /// </summary>
  public unsafe int m_current_material_index
  {
    get
    {
      // Readable on any wrapper. Writing it needs m_ptr.
      return constPtr->m_current_material_index;
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_current_material_index");}
      ptr->m_current_material_index = value;
      }
    }
  }

  /// <summary>
  /// source of current material
  /// </summary>
  public unsafe OnEnumerations.object_material_source m_current_material_source
  {
    get
    {
      // The stored int is cast to the enum without validation, so an out-of-range native value
      // comes back as an undefined enum value. The setter stores (int)value the same way.
      return (OnEnumerations.object_material_source)constPtr->m_current_material_source;
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_current_material_source");}
      ptr->m_current_material_source = (int)value;
      }
    }
  }

  unsafe IOnColor IOn3dmSettings.m_current_color
  {
    get
    {
      return new OnColor(&constPtr->m_current_color, this);
    }
  }

  /// <summary>
  /// current rendering, display, and printing color
  /// </summary>
  public unsafe OnColor m_current_color
  {
    get
    {
      ON_3dmSettings* ptr = m_ptr;
      if(null==ptr)
        return new OnColor(&constPtr->m_current_color, this);
      // There is no setter. On a writable wrapper the color is changed through the returned
      // OnColor, which points into this struct.
      return new OnColor(&ptr->m_current_color, false, this);
    }
  }

  /// <summary>
  /// source of current color
  /// </summary>
  public unsafe OnEnumerations.object_color_source m_current_color_source
  {
    get
    {
      // Same unchecked int-to-enum cast as the material source.
      return (OnEnumerations.object_color_source)constPtr->m_current_color_source;
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_current_color_source");}
      ptr->m_current_color_source = (int)value;
      }
    }
  }

  unsafe IOnColor IOn3dmSettings.m_current_plot_color
  {
    get
    {
      return new OnColor(&constPtr->m_current_plot_color, this);
    }
  }

  /// <summary>
  /// current plot color
  /// </summary>
  public unsafe OnColor m_current_plot_color
  {
    get
    {
      ON_3dmSettings* ptr = m_ptr;
      if(null==ptr)
        return new OnColor(&constPtr->m_current_plot_color, this);
      // A writable child over the plot color field inside this struct.
      return new OnColor(&ptr->m_current_plot_color, false, this);
    }
  }

  /// <summary>
  /// source of current plot color
  /// </summary>
  public unsafe OnEnumerations.plot_color_source m_current_plot_color_source
  {
    get
    {
      // Same unchecked int-to-enum cast as the material source.
      return (OnEnumerations.plot_color_source)constPtr->m_current_plot_color_source;
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_current_plot_color_source");}
      ptr->m_current_plot_color_source = (int)value;
      }
    }
  }

  /// <summary>
  /// index of current linetype in linetype table
  /// </summary>
  public unsafe int m_current_linetype_index
  {
    get
    {
      // Read straight from native memory through constPtr.
      return constPtr->m_current_linetype_index;
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_current_linetype_index");}
      ptr->m_current_linetype_index = value;
      }
    }
  }

  /// <summary>
  /// source of current linetype
  /// </summary>
  public unsafe OnEnumerations.object_linetype_source m_current_linetype_source
  {
    get
    {
      // Same unchecked int-to-enum cast as the material source.
      return (OnEnumerations.object_linetype_source)constPtr->m_current_linetype_source;
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_current_linetype_source");}
      ptr->m_current_linetype_source = (int)value;
    }
  }
  }

  /// <summary>
  /// index of current font in font table
  /// </summary>
  public unsafe int m_current_font_index
  {
    get
    {
      // Read straight from native memory through constPtr.
      return constPtr->m_current_font_index;
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_current_font_index");}
      ptr->m_current_font_index = value;
      }
    }
  }

  public unsafe int m_current_dimstyle_index
  {
    get
    {
      // Read straight from native memory through constPtr. The setter stores any int.
      return constPtr->m_current_dimstyle_index;
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_current_dimstyle_index");}
      ptr->m_current_dimstyle_index = value;
      }
    }
  }

  public unsafe int m_current_wire_density
  {
    get
    {
      // The value is stored as given. No range is enforced here.
      return constPtr->m_current_wire_density;
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_current_wire_density");}
      ptr->m_current_wire_density = value;
      }
    }
  }

  unsafe IOn3dmRenderSettings IOn3dmSettings.m_RenderSettings
  {
    get
    {
      return new On3dmRenderSettings(&constPtr->m_RenderSettings, this);
    }
  }

  public unsafe On3dmRenderSettings m_RenderSettings
  {
    get
    {
      ON_3dmSettings* ptr = m_ptr;
      if(null==ptr)
        return new On3dmRenderSettings(&constPtr->m_RenderSettings, this);
      // A writable child over the render settings inside this struct.
      return new On3dmRenderSettings(&ptr->m_RenderSettings, false, this);
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_RenderSettings");}
      // The native setter copies the fields of the source into this struct.
      Module1.ON_3dmSettings_set_m_RenderSettings(&ptr->m_RenderSettings, value.m_cptr);
      }
    }
  }

  unsafe IOn3dmConstructionPlaneGridDefaults IOn3dmSettings.m_GridDefaults
  {
    get
    {
      return new On3dmConstructionPlaneGridDefaults(&constPtr->m_GridDefaults, this);
    }
  }

  public unsafe On3dmConstructionPlaneGridDefaults m_GridDefaults
  {
    get
    {
      ON_3dmSettings* ptr = m_ptr;
      if(null==ptr)
        return new On3dmConstructionPlaneGridDefaults(&constPtr->m_GridDefaults, this);
      // A writable child over the grid defaults inside this struct.
      return new On3dmConstructionPlaneGridDefaults(&ptr->m_GridDefaults, false, this);
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_GridDefaults");}
      // The native setter copies the fields of the source into this struct.
      Module1.ON_3dmSettings_set_m_GridDefaults(&ptr->m_GridDefaults, value.m_cptr);
      }
    }
  }

  /// <summary>
  /// linetype scale used in display
  /// </summary>
  public unsafe double m_linetype_display_scale
  {
    get
    {
      return constPtr->m_linetype_display_scale;
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_linetype_display_scale");}
      // Any double, including zero or negative values, is stored unchanged.
      ptr->m_linetype_display_scale = value;
      }
    }
  }

  unsafe IArrayOnPlugInRef IOn3dmSettings.m_plugin_list
  {
    get
    {
      return new ArrayOnPlugInRef(&constPtr->m_plugin_list, this);
    }
  }

  public unsafe ArrayOnPlugInRef m_plugin_list
  {
    get
    {
      ON_3dmSettings* ptr = m_ptr;
      if(null==ptr)
        return new ArrayOnPlugInRef(&constPtr->m_plugin_list, this);
      // A writable wrapper over the plug-in reference array inside this struct.
      return new ArrayOnPlugInRef(&ptr->m_plugin_list, false, this);
    }
    set
    {
      ON_3dmSettings* ptr = m_ptr;
      {
      if( ptr==null ){throw new ConstException( "On3dmSettings", "property_m_plugin_list");}
      // The native setter copies the whole source array into the field.
      Module1.ON_3dmSettings_set_m_plugin_list(&ptr->m_plugin_list, value.m_cptr);
      }
    }
  }

  /// <summary>
  /// the settings m_IO_settings reflect the application settings
  /// when the .3dm file was last created or modified.
  /// </summary>
  unsafe IOn3dmIOSettings IOn3dmSettings.m_IO_settings
  {
    get
    {
      return new On3dmIOSettings(&constPtr->m_IO_settings, this);
    }
  }

  public unsafe On3dmIOSettings m_IO_settings
  {
    get
    {
      ON_3dmSettings* ptr = m_ptr;
      if(null==ptr)
        return new On3dmIOSettings(&constPtr->m_IO_settings, this);
      // There is no setter, so the I/O settings are changed only through the returned child.
      return new On3dmIOSettings(&ptr->m_IO_settings, false, this);
    }
  }

  // END generated from ON_3dmSettings
  /////////////////////////////////////////////////////////////////////////


  /////////////////////////////////////////////////////////////////////////
  // method settings generated from ON_3dmSettings

  public unsafe void Default()
  {
    // Requires a writable wrapper. Module1.ON_3dmSettings_Default resets the native struct in
    // place.
    ON_3dmSettings* ptr = m_ptr;
    if(null==ptr){throw new ConstException( "On3dmSettings", "Default");}
    Module1.ON_3dmSettings_Default(ptr);
  }

  [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
  public unsafe bool Read(ref OnBinaryArchive arg1)
  {
    // Reading overwrites this struct, so m_ptr is required.
    ON_3dmSettings* ptr = m_ptr;
    if(null==ptr){throw new ConstException( "On3dmSettings", "Read");}
    ON_BinaryArchive* pargs1 = arg1.m_ptr;

    // The boolean from the native read is returned unchanged.
    return Module1.ON_3dmSettings_Read(ptr, pargs1);
  }

  [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
  public unsafe bool Write(ref OnBinaryArchive arg1)
  {
    ON_BinaryArchive* pargs1 = arg1.m_ptr;

    // Only reads this struct, so constPtr is enough and read-only views can be written out.
    return Module1.ON_3dmSettings_Write(constPtr, pargs1);
  }

  public unsafe void Dump(ref OnTextLog arg1)
  {

    // Only reads this struct through constPtr, so it works on read-only views too.
    Module1.ON_3dmSettings_Dump(constPtr, arg1.m_ptr);
  }

  // END generated from ON_3dmSettings
  /////////////////////////////////////////////////////////////////////////

  ~On3dmSettings()
  {
    // Runs only if Dispose was not called, because Dispose removes the object from finalization.
    // The native struct is freed only when the wrapper owns it.
    this.Dispose(false);
  }

  #region IDisposable Members

  protected virtual void Dispose([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
               bool bDisposing)
  {
    // bDisposing is true only on the public Dispose path.
    if(bDisposing)
      DeleteNativeAndSuppressFinalize();
    else
    {
      DeleteNative();
    }
  }

  public void Dispose()
  {
    // Frees owned native memory now. A second call finds m_ptr null and frees nothing.
    Dispose(true);
    System.GC.SuppressFinalize(this);
  }
  #endregion
}
}
