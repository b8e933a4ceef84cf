using System;
using System.Drawing;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// The ON_Layer class manages information about visibility,
  /// color, rendering attributes, locking, ...
  /// </summary>
  unsafe public partial class OnLayer : OnObject, IOnLayer
  {
    /// <summary>
    /// m_cptr is set for every wrapper and serves all reads; m_ptr stays null on a read-only
    /// wrapper, and every setter checks it to throw ConstException instead of writing.
    /// </summary>
    internal ON_Layer* m_ptr;
    internal ON_Layer* m_cptr;

    public unsafe OnLayer() : this(Module1.ON_Layer_New((ON_Layer*)Module1.@new((uint)sizeof(ON_Layer))), true, null)
    {
    }

    internal unsafe OnLayer(ON_Layer* ptr, object owner) : base((ON_Object*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    internal unsafe OnLayer(ON_Layer* ptr, bool handleDelete, object owner) : base((ON_Object*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }
    /// <summary>
    /// Keeps this class's typed pointers and the base OnObject pointers in step, so base members
    /// see the same native layer.
    /// </summary>
    internal void SetPointers(ON_Layer* cptr, ON_Layer* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
      base.m_cptr = (ON_Object*)cptr;
      base.m_ptr = (ON_Object*)ptr;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    protected bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
    {
      // Refuses to rebind: only a wrapper with neither pointer set can take a native pointer, and
      // a zero pointer is rejected with false rather than an exception.
      if (IntPtr.Zero!=(IntPtr)m_cptr || IntPtr.Zero!=(IntPtr)m_ptr || IntPtr.Zero==ptr)
        return false;
      m_cptr = (ON_Layer*)ptr.ToPointer();
      // With bConstOnly true only m_cptr is set, giving a wrapper whose setters all throw
      // ConstException.
      if( !bConstOnly )
        m_ptr = (ON_Layer*)ptr.ToPointer();
      base.SetNativePointers(ptr, bConstOnly);
      return true;
    }

    /// <summary>
    /// Returns null for a zero pointer. When isConst is true, doDelete is ignored and
    /// the wrapper is built read-only with the owner.
    /// </summary>
    public static OnLayer WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)]bool isConst, [MarshalAs(UnmanagedType.U1)]bool doDelete, object owner)
    {
      if( IntPtr.Zero==ptr )
        return null;
      if( isConst)
        return new OnLayer((ON_Layer*)ptr.ToPointer(), owner);
      return new OnLayer((ON_Layer*)ptr.ToPointer(), doDelete, owner);
    }
    /// <summary>
    /// Same as the four-argument overload with a null owner.
    /// </summary>
    public static OnLayer WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)]bool isConst, [MarshalAs(UnmanagedType.U1)]bool doDelete)
    {
      if( IntPtr.Zero==ptr )
        return null;
      if( isConst)
        return new OnLayer((ON_Layer*)ptr.ToPointer(), null);
      return new OnLayer((ON_Layer*)ptr.ToPointer(), doDelete, null);
    }

    /// <summary>
    /// Nulling both pointers makes later use of a disposed wrapper fail on a null pointer rather
    /// than touch freed native memory.
    /// </summary>
    private void ClearPointers(){
      m_ptr=null;
      m_cptr=null;
    }

    /// <summary>
    /// index of this layer in the model.
    /// </summary>
    public int m_layer_index{
      get{ return m_cptr->m_layer_index;}
      set{
        ON_Layer* ptr = m_ptr;
        if( IntPtr.Zero==(IntPtr)ptr )
          throw new ConstException("OnLayer", "property_m_layer_index");
        ptr->m_layer_index=value;
      }
    }

    /// <summary>
    /// GUID that uniquely identifies this layer.
    /// </summary>
    public System.Guid m_layer_id{
      // The id is returned as a copied Guid and has no setter here, so changing it through this
      // wrapper is not possible.
      get{ return Module1.CopyFromON_UUID(&m_cptr->m_layer_id);}
    }

    /// <summary>
    /// Parent layer id
    /// </summary>
    public System.Guid m_parent_layer_id{
      get{ return Module1.CopyFromON_UUID(&m_cptr->m_parent_layer_id);}
    }

    /// <summary>
    /// LEVEL (greater than or equal to 0 and less than 256)
    /// </summary>
    public int m_iges_level{
      get{ return m_cptr->m_iges_level;}
      set{
        ON_Layer* ptr = m_ptr;
        if( IntPtr.Zero==(IntPtr)ptr )
          throw new ConstException("OnLayer", "property_m_iges_level");
        ptr->m_iges_level=value;
      }
    }

    /// <summary>
    /// Index of render appearance definition to use for objects on this
    /// layer.  The important data is the material, displacement, bump,
    /// texture, etc. that control the way an object renders.  It is not
    /// the display material parameters, diplay color, display mesh 
    /// parameters, etc. that control the way it displays in rendered mode.
    /// -1 means "layer does not override the object's rendering attributes".
    /// </summary>
    public int m_material_index{
      get{ return m_cptr->m_material_index;}
      set{
        ON_Layer* ptr = m_ptr;
        if( IntPtr.Zero==(IntPtr)ptr )
          throw new ConstException("OnLayer", "property_m_material_index");
        ptr->m_material_index=value;
      }
    }

    /// <summary>
    /// The interface view is always built on m_cptr, so it stays read-only even when this wrapper
    /// is writable.
    /// </summary>
    IOnRenderingAttributes IOnLayer.m_rendering_attributes{get{
      return new OnRenderingAttributes(&m_cptr->m_rendering_attributes, this);
    }}
    /// <summary>
    /// Rendering realted attributes.  In V5, these control the way objects
    /// on this layer render when the user chooses a "rendering mode"
    /// like wire frame, shaded, or photo real.  Lights and other objects
    /// with objects with no rendering attributes will have -1 here.  
    /// Apply these attributes if the object m_material_index is -1
    /// and m_rendering_attributes.m_material_index >= 0; 
    /// </summary>
    public OnRenderingAttributes m_rendering_attributes
    {
      get
      {
        // A read-only layer yields read-only rendering attributes; a writable one yields a
        // writable wrapper that does not delete the native data and keeps this layer as owner.
        ON_Layer* ptr = m_ptr;
        if( IntPtr.Zero==(IntPtr)ptr )
          return new OnRenderingAttributes(&m_cptr->m_rendering_attributes, this);
        return new OnRenderingAttributes(&ptr->m_rendering_attributes, false, this);
      }
      set
      {
        ON_Layer* ptr = m_ptr;
        if( IntPtr.Zero==(IntPtr)ptr )
          throw new ConstException("OnLayer", "property_m_rendering_attributes");
        // Copies the given attributes into the layer's own storage; value must be non-null,
        // because its m_cptr is read directly.
        Module1.MaterialRefNative_set_m_rendering_attributes((MaterialRefNative*)&ptr->m_rendering_attributes, (MaterialRefNative*)value.m_cptr);
      }
    }
    /// <summary>
    /// Index of line pattern to use for objects on this layer.
    /// </summary>
    public int m_linetype_index{
      get{ return m_cptr->m_linetype_index;}
      set{
        ON_Layer* ptr = m_ptr;
        if( IntPtr.Zero==(IntPtr)ptr )
          throw new ConstException("OnLayer", "property_m_linetype_index");
        ptr->m_linetype_index=value;
      }
    }

    /// <summary>
    /// As with the rendering attributes, the interface view is always read-only.
    /// </summary>
    IOnColor IOnLayer.m_color{get{
      return new OnColor(&m_cptr->m_color, this);
    }}
    /// <summary>
    /// Display color to use for objects on this layer.
    /// </summary>
    public OnColor m_color
    {
      get
      {
        // Writable only when this layer is; the colour wrapper points into the layer itself, so
        // changes through it change the layer.
        ON_Layer* ptr = m_ptr;
        if( IntPtr.Zero==(IntPtr)ptr )
          return new OnColor(&m_cptr->m_color, this);
        return new OnColor(&ptr->m_color, false, this);
      }
    }

    IOnColor IOnLayer.m_plot_color{get{
      return new OnColor(&m_cptr->m_plot_color, this);
    }}
    /// <summary>
    /// Color to use when printing objects on this layer.
    /// </summary>
    public OnColor m_plot_color
    {
      get
      {
        // Same rule as m_color: read-only unless this layer is writable.
        ON_Layer* ptr = m_ptr;
        if( IntPtr.Zero==(IntPtr)ptr )
          return new OnColor(&m_cptr->m_plot_color, this);
        return new OnColor(&ptr->m_plot_color, false, this);
      }
    }

    /// <summary>
    /// "Thickness" size print width in millimeters to use for objects on this layer.
    /// </summary>
    public double m_plot_weight_mm{
      get{ return m_cptr->m_plot_weight_mm;}
      set{
        ON_Layer* ptr = m_ptr;
        if( IntPtr.Zero==(IntPtr)ptr )
          throw new ConstException("OnLayer", "property_m_plot_weight_mm");
        ptr->m_plot_weight_mm=value;
      }
    }

    /// <summary>
    /// As it appears in Rhino's layer table.
    /// </summary>
    public string m_name{ get {return new string(Module1.ON_wString_Array(&m_cptr->m_name));} }

    /// <summary>
    /// True to display objects on this layer.  The layer manager
    /// in Rhino allows you to change this value irregardless
    /// of the value of m_locked.
    /// </summary>
    public bool m_bVisible{
      // U1 marshals the bool as a single byte to match the native bool field.
      [return: MarshalAs(UnmanagedType.U1)]
      get{ return m_cptr->m_bVisible;}
      [param: MarshalAs(UnmanagedType.U1)]
      set{
        ON_Layer* ptr = m_ptr;
        if( IntPtr.Zero==(IntPtr)ptr )
          throw new ConstException("OnLayer", "property_m_bVisible");
        ptr->m_bVisible=value;
      }
    }

    /// <summary>
    /// True to lock objects on this layer so that they do not display and
    /// cannot be picked, snapped to, etc.  The layer manager
    /// will allow you to change this value if m_visible is false.
    /// </summary>
    public bool m_bLocked{
      [return: MarshalAs(UnmanagedType.U1)]
      get{ return m_cptr->m_bLocked;}
      [param: MarshalAs(UnmanagedType.U1)]
      set{
        ON_Layer* ptr = m_ptr;
        if( IntPtr.Zero==(IntPtr)ptr )
          throw new ConstException("OnLayer", "property_m_bLocked");
        ptr->m_bLocked=value;
      }
    }

    /// <summary>
    /// This member is used to display layers within collapsed layers
    /// in Rhino's layer manager dialog.
    /// </summary>
    public bool m_bExpanded{
      [return: MarshalAs(UnmanagedType.U1)]
      get{ return m_cptr->m_bExpanded;}
      [param: MarshalAs(UnmanagedType.U1)]
      set{
        ON_Layer* ptr = m_ptr;
        if( IntPtr.Zero==(IntPtr)ptr )
          throw new ConstException("OnLayer", "property_m_bExpanded");
        ptr->m_bExpanded=value;
      }
    }


    /// <summary>
    /// Clears all fields on this layer.
    /// </summary>
    public void Default()
    {
      ON_Layer* ptr = m_ptr;
      if( IntPtr.Zero==(IntPtr)ptr )
        throw new ConstException("OnLayer", "Default");
      // Resets the whole native layer in place; a read-only wrapper throws instead.
      Module1.ON_Layer_Default(ptr);
    }

    public string LayerName()
    {
      return new string(Module1.ON_wString_Array(Module1.ON_Layer_LayerName(m_cptr)));
    }

    /// <summary>
    /// Sets m_color field
    /// </summary>
    public void SetColor( IOnColor arg1)
    {
      ON_Layer* ptr = m_ptr;
      if( IntPtr.Zero==(IntPtr)ptr )
        throw new ConstException("OnLayer", "SetColor");
      // The cast throws InvalidCastException for an IOnColor that is not an OnColor, and a null
      // argument fails when m_cptr is dereferenced.
      OnColor op_arg1=(OnColor)arg1;
      Module1.ON_Layer_SetColor(ptr,*op_arg1.m_cptr);
    }

    /// <summary>
    /// Sets m_plot_color field
    /// </summary>
    public void SetPlotColor( IOnColor arg1)
    {
      ON_Layer* ptr = m_ptr;
      if( IntPtr.Zero==(IntPtr)ptr )
        throw new ConstException("OnLayer", "SetPlotColor");
      // Same cast and null rule as SetColor.
      OnColor op_arg1=(OnColor)arg1;
      Module1.ON_Layer_SetPlotColor(ptr,*op_arg1.m_cptr);
    }

    /// <summary>
    /// Set m_linetype_index field, and may be overidden in 
    /// derived classes to provided more control features.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public bool SetLinetypeIndex(int arg1)
    {
      ON_Layer* ptr = m_ptr;
      if( IntPtr.Zero==(IntPtr)ptr )
        throw new ConstException("OnLayer", "SetLinetypeIndex");
      // The bool result comes from the native call and is passed back unchanged.
      return Module1.ON_Layer_SetLinetypeIndex(ptr,arg1);
    }

    public int LinetypeIndex()
    {
      return Module1.ON_Layer_LinetypeIndex(m_cptr);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public bool IsVisible()
    {
      return Module1.ON_Layer_IsVisible(m_cptr);
    }
    public void SetVisible([MarshalAs(UnmanagedType.U1)] bool bVisible)
    {
      ON_Layer* ptr = m_ptr;
      if( IntPtr.Zero==(IntPtr)ptr )
        throw new ConstException("OnLayer", "SetVisible");
      Module1.ON_Layer_SetVisible(ptr,bVisible);
    }
    [return: MarshalAs(UnmanagedType.U1)]
    public bool IsLocked()
    {
      return Module1.ON_Layer_IsLocked(m_cptr);
    }
    public void SetLocked([MarshalAs(UnmanagedType.U1)] bool bLocked)
    {
      ON_Layer* ptr = m_ptr;
      if( IntPtr.Zero==(IntPtr)ptr )
        throw new ConstException("OnLayer", "SetLocked");
      Module1.ON_Layer_SetLocked(ptr,bLocked);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public bool IsVisibleAndNotLocked()
    {
      return Module1.ON_Layer_IsVisibleAndNotLocked(m_cptr);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public bool IsVisibleAndLocked()
    {
      return Module1.ON_Layer_IsVisibleAndLocked(m_cptr);
    }

    /// <summary>
    /// Sets m_material_index field.  The rendering plug-in assigns meaning
    /// to the value of m_material_render_index.  Typical values you might
    /// see are -1  means "use defaults", any value >= 0 refers to a material
    /// index in the current document or scene.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public bool SetRenderMaterialIndex(int arg1)
    {
      ON_Layer* ptr = m_ptr;
      if( IntPtr.Zero==(IntPtr)ptr )
        throw new ConstException("OnLayer", "SetRenderMaterialIndex");
      return Module1.ON_Layer_SetRenderMaterialIndex(ptr,arg1);
    }

    public int RenderMaterialIndex()
    {
      return Module1.ON_Layer_RenderMaterialIndex(m_cptr);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public bool SetLayerIndex(int arg1)
    {
      ON_Layer* ptr = m_ptr;
      if( IntPtr.Zero==(IntPtr)ptr )
        throw new ConstException("OnLayer", "SetLayerIndex");
      return Module1.ON_Layer_SetLayerIndex(ptr,arg1);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public bool SetLayerName(string arg1)
    {
      ON_Layer* ptr = m_ptr;
      if( IntPtr.Zero==(IntPtr)ptr )
        throw new ConstException("OnLayer", "SetLayerName");
      return Module1.ON_Layer_SetLayerName(ptr,arg1);
    }

    public int LayerIndex()
    {
      return Module1.ON_Layer_LayerIndex(m_cptr);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    public bool SetIgesLevel(int arg1)
    {
      ON_Layer* ptr = m_ptr;
      if( IntPtr.Zero==(IntPtr)ptr )
        throw new ConstException("OnLayer", "SetIgesLevel");
      return Module1.ON_Layer_SetIgesLevel(ptr,arg1);
    }

    public int IgesLevel()
    {
      return Module1.ON_Layer_IgesLevel(m_cptr);
    }

    /// <summary>
    /// Get plot weight in millimeters between 0 (or thinnest displayble) and
    /// ON_Layer::MaximumPlotWeight(). 
    /// </summary>
    public double PlotWeight()
    {
      return Module1.ON_Layer_PlotWeight(m_cptr);
    }

    /// <summary>
    /// Set ptlot weight in millimeters between 0 (or thinnest displayble) and
    /// ON_Layer::MaximumPlotWeight(). 
    /// </summary>
    public void SetPlotWeight(double plot_weight_mm)
    {
      ON_Layer* ptr = m_ptr;
      if( IntPtr.Zero==(IntPtr)ptr )
        throw new ConstException("OnLayer", "SetPlotWeight");
      Module1.ON_Layer_SetPlotWeight(ptr,plot_weight_mm);
    }

    /// <summary>
    /// The copy is native memory owned by the new wrapper (doDelete true, no owner); null comes
    /// back when the native copy fails.
    /// </summary>
    public OnLayer Duplicate()
    {
      ON_Layer* rc=Module1.ON_Layer_Duplicate(m_cptr);
      if( IntPtr.Zero==(IntPtr)rc )
        return null;
      return new OnLayer(rc, true, null);
    }

    public static OnLayer Cast(OnObject from)
    {
      // Uses the writable pointer of from, so casting a read-only object yields null; the result
      // keeps from as owner, so from must outlive it.
      ON_Layer* pRH=Module1.ON_Layer_Cast(from.m_ptr);
      if( IntPtr.Zero==(IntPtr)pRH)
        return null;
      return new OnLayer(pRH, false, from);
    }

    public static IOnLayer ConstCast(IOnObject from)
    {
      // Works from the read-only pointer and returns a read-only wrapper that keeps from as owner.
      // A from that is not an OnObject throws InvalidCastException.
      ON_Layer* cpRH=Module1.ON_Layer_ConstCast(((OnObject)from).m_cptr);
      if( IntPtr.Zero==(IntPtr)cpRH)
        return null;
      return new OnLayer(cpRH, from);
    }   

    /// <summary>
    /// On explicit disposal the pointers are cleared first, and the finally still runs base
    /// disposal if clearing throws. The finalizer path leaves them alone.
    /// </summary>
    override protected void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
    {
      if(disposing)
        try {ClearPointers();}
      finally
      {
        base.Dispose(true);
      }
      else
        base.Dispose(false);
    }


    public unsafe OnColor Color()
    {
      OnColor rc = new OnColor();
      Module1.ON_Layer_Color(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe OnColor PlotColor()
    {
      OnColor rc = new OnColor();
      Module1.ON_Layer_PlotColor(m_cptr, rc.m_ptr);
      return rc;
    }
  }
}
