namespace MIROZO.OpenNURBS
{
  using System;
  using System.Runtime.InteropServices;
  using System.Security;
#if URHNO_PINVOKE
  using Mono.Unix;
#endif
  

#pragma warning disable 1591

  public unsafe partial class OnMaterial : OnObject, IOnMaterial
  {
    internal unsafe ON_Material* m_ptr;
    internal unsafe ON_Material* m_cptr;

    public unsafe OnMaterial() : this(Module1.ON_Material_New((ON_Material*)Module1.@new((uint)sizeof(ON_Material))), true, null)
    {
    }

    internal unsafe OnMaterial(ON_Material* ptr, object owner) : base((ON_Object*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    internal unsafe OnMaterial(ON_Material* ptr, bool handleDelete, object owner) : base((ON_Object*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }
    internal unsafe void SetPointers(ON_Material * cptr, ON_Material* ptr) {  m_cptr = cptr; m_ptr = ptr; base.m_cptr = (ON_Object *) cptr; base.m_ptr = (ON_Object *) ptr; }
    
	[return: MarshalAs(UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs (UnmanagedType.U1)] bool bConstOnly)
    {
      if ( m_cptr==null && m_ptr==null && ptr!=IntPtr.Zero )
      {
        m_cptr = (ON_Material*)ptr.ToPointer();
        if ( !bConstOnly )
          m_ptr = (ON_Material*)ptr.ToPointer();
        base.SetNativePointers(ptr, bConstOnly);
        return true;
      }
      return false;
    }
    
	public unsafe static OnMaterial WrapNativePointer(IntPtr ptr, [MarshalAs (UnmanagedType.U1)] bool isConst, [MarshalAs (UnmanagedType.U1)] bool doDelete, object owner)
    {
      if (ptr==IntPtr.Zero)
        return null;
      if ( isConst )
        return new OnMaterial( (ON_Material*)ptr.ToPointer(), owner );
      return new OnMaterial((ON_Material*)ptr.ToPointer(), doDelete, owner); 
    }

	public unsafe static OnMaterial WrapNativePointer(IntPtr ptr, [MarshalAs (UnmanagedType.U1)] bool isConst, [MarshalAs (UnmanagedType.U1)] bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnMaterial((ON_Material*)ptr.ToPointer(), null);
      return new OnMaterial((ON_Material*)ptr.ToPointer(), doDelete, null);
    }

    unsafe void ClearPointers()
    {    m_ptr = null;
      m_cptr = null;
    }


    public System.Guid m_material_id {get{return Module1.CopyFromON_UUID(&((ON_Material*) m_cptr)->m_material_id);}}
    public int m_material_index {get{return ((ON_Material*) m_cptr)->m_material_index;} set{if (m_ptr == null) throw new ConstException ("OnMaterial","property_m_material_index" ); ((ON_Material*) m_ptr)->m_material_index =value;}}
    public string m_material_name {get{return new string( Module1.ON_wString_Array ( &((ON_Material*) m_cptr)->m_material_name));} set{if (m_ptr == null) throw new ConstException ("OnMaterial","property_m_material_name" ); Module1.ON_wString_Set(&((ON_Material*) m_ptr)->m_material_name, value);}}
    public string m_flamingo_library {get{return new string( Module1.ON_wString_Array ( &((ON_Material*) m_cptr)->m_flamingo_library));}}IOnColor IOnMaterial.m_ambient {get{return new OnColor( &((ON_Material*)m_cptr)->m_ambient, this);}} public OnColor m_ambient{get {if ( m_ptr==null ) return new OnColor( &((ON_Material*)m_cptr)->m_ambient,this); return new OnColor(&((ON_Material*)m_ptr)->m_ambient,false,this);} set{if (m_ptr == null) throw new ConstException ("OnMaterial","property_m_ambient" ); ((ON_Material*) m_ptr)->m_ambient = *value.m_cptr;} }IOnColor IOnMaterial.m_diffuse {get{return new OnColor( &((ON_Material*)m_cptr)->m_diffuse, this);}} public OnColor m_diffuse{get {if ( m_ptr==null ) return new OnColor( &((ON_Material*)m_cptr)->m_diffuse,this); return new OnColor(&((ON_Material*)m_ptr)->m_diffuse,false,this);} set{if (m_ptr == null) throw new ConstException ("OnMaterial","property_m_diffuse" ); ((ON_Material*) m_ptr)->m_diffuse = *value.m_cptr;} }IOnColor IOnMaterial.m_emission {get{return new OnColor( &((ON_Material*)m_cptr)->m_emission, this);}} public OnColor m_emission{get {if ( m_ptr==null ) return new OnColor( &((ON_Material*)m_cptr)->m_emission,this); return new OnColor(&((ON_Material*)m_ptr)->m_emission,false,this);} set{if (m_ptr == null) throw new ConstException ("OnMaterial","property_m_emission" ); ((ON_Material*) m_ptr)->m_emission = *value.m_cptr;} }IOnColor IOnMaterial.m_specular {get{return new OnColor( &((ON_Material*)m_cptr)->m_specular, this);}} public OnColor m_specular{get {if ( m_ptr==null ) return new OnColor( &((ON_Material*)m_cptr)->m_specular,this); return new OnColor(&((ON_Material*)m_ptr)->m_specular,false,this);} set{if (m_ptr == null) throw new ConstException ("OnMaterial","property_m_specular" ); ((ON_Material*) m_ptr)->m_specular = *value.m_cptr;} }IOnColor IOnMaterial.m_reflection {get{return new OnColor( &((ON_Material*)m_cptr)->m_reflection, this);}} public OnColor m_reflection{get {if ( m_ptr==null ) return new OnColor( &((ON_Material*)m_cptr)->m_reflection,this); return new OnColor(&((ON_Material*)m_ptr)->m_reflection,false,this);} }IOnColor IOnMaterial.m_transparent {get{return new OnColor( &((ON_Material*)m_cptr)->m_transparent, this);}} public OnColor m_transparent{get {if ( m_ptr==null ) return new OnColor( &((ON_Material*)m_cptr)->m_transparent,this); return new OnColor(&((ON_Material*)m_ptr)->m_transparent,false,this);} }
    public double m_index_of_refraction {get{return ((ON_Material*) m_cptr)->m_index_of_refraction;} set{if (m_ptr == null) throw new ConstException ("OnMaterial","property_m_index_of_refraction" ); ((ON_Material*) m_ptr)->m_index_of_refraction =value;}}
    public double m_reflectivity {get{return ((ON_Material*) m_cptr)->m_reflectivity;} set{if (m_ptr == null) throw new ConstException ("OnMaterial","property_m_reflectivity" ); ((ON_Material*) m_ptr)->m_reflectivity =value;}}
    public double m_shine {get{return ((ON_Material*) m_cptr)->m_shine;} set{if (m_ptr == null) throw new ConstException ("OnMaterial","property_m_shine" ); ((ON_Material*) m_ptr)->m_shine =value;}}
    public double m_transparency {get{return ((ON_Material*) m_cptr)->m_transparency;} set{if (m_ptr == null) throw new ConstException ("OnMaterial","property_m_transparency" ); ((ON_Material*) m_ptr)->m_transparency =value;}}
    public bool m_bShared {[return: MarshalAs (UnmanagedType.U1)]get{return ((ON_Material*) m_cptr)->m_bShared;} [param: MarshalAs (UnmanagedType.U1)]set{if (m_ptr == null) throw new ConstException ("OnMaterial","property_m_bShared" ); ((ON_Material*) m_ptr)->m_bShared =value;}}
    IArrayOnTexture IOnMaterial.m_textures {get{return new ArrayOnTexture( &((ON_Material*)m_cptr)->m_textures, this);}} public ArrayOnTexture m_textures{get {if ( m_ptr==null ) return new ArrayOnTexture( &((ON_Material*)m_cptr)->m_textures,this); return new ArrayOnTexture(&((ON_Material*)m_ptr)->m_textures,false,this);} set{ if ( m_ptr==null ) throw(new ConstException( "OnMaterial","property_m_textures" )); NativeTextureArray * dest=&((ON_Material*) m_ptr)->m_textures; NativeTextureArray * src=value.m_cptr; if( dest != src ) Module1.NativeTextureArrayBase_set_m_textures( (NativeTextureArrayBase*)dest,(NativeTextureArrayBase*)src);} }        IArrayOnUuidIndex IOnMaterial.m_material_channel {get{return new ArrayOnUuidIndex( &((ON_Material*)m_cptr)->m_material_channel, this);}} public ArrayOnUuidIndex m_material_channel{get {if ( m_ptr==null ) return new ArrayOnUuidIndex( &((ON_Material*)m_cptr)->m_material_channel,this); return new ArrayOnUuidIndex(&((ON_Material*)m_ptr)->m_material_channel,false,this);} }
    public System.Guid m_plugin_id {get{return Module1.CopyFromON_UUID(&((ON_Material*) m_cptr)->m_plugin_id);}}
    public static double MaxShine()
    {
      return Module1.ON_Material_MaxShine();
    }
    
    [return: MarshalAs(UnmanagedType.U1)]
    public static unsafe bool operator == (OnMaterial  arg1, IOnMaterial arg2)
    {
      if ( (object) arg1==null ){ if ( arg2==null) return true;}
      else if( (object) arg2!=null )
      {
        ON_Material * arg0=((OnMaterial)arg2).m_cptr;
        return Module1.ON_Material_op_Eq(arg1.m_cptr,arg0);
      }
      return false;
    }
    [return: MarshalAs(UnmanagedType.U1)]
    public static bool operator != (OnMaterial  arg1, IOnMaterial arg2)
    {
      return arg1==arg2? false: true;
    }
    public unsafe void Default()
    {if (m_ptr == null) throw new ConstException ("OnMaterial","Default"); Module1.ON_Material_Default( m_ptr);}
    public unsafe int Compare(IOnMaterial  other){ON_Material * arg0=((OnMaterial)other).m_cptr; return Module1.ON_Material_Compare(m_cptr,arg0);}
    public unsafe double Shine(){return Module1.ON_Material_Shine( m_cptr);}
    public unsafe void SetShine(double  arg1){if (m_ptr == null) throw new ConstException ("OnMaterial","SetShine"); Module1.ON_Material_SetShine( m_ptr,arg1);}
    public unsafe double Transparency(){return Module1.ON_Material_Transparency( m_cptr);}
    public unsafe void SetTransparency(double  arg1){if (m_ptr == null) throw new ConstException ("OnMaterial","SetTransparency"); Module1.ON_Material_SetTransparency( m_ptr,arg1);}
    public unsafe int AddTexture(IOnTexture  tx){ON_Material * ptr=m_ptr; if (ptr == null) throw new ConstException ("OnMaterial","AddTexture");ON_Texture * arg0=((OnTexture)tx).m_cptr; return Module1.ON_Material_AddTexture(ptr,arg0);}
    public unsafe OnMaterial Duplicate(){ON_Material * ptr=Module1.ON_Material_Duplicate(m_cptr); if(ptr==null) return null; return new OnMaterial(ptr,true,null);}
    public unsafe static OnMaterial Cast(OnObject  from){ON_Material * ptr=Module1.ON_Material_Cast((from).m_ptr);if(ptr==null) return null; return new OnMaterial(ptr,false,from);}
    public unsafe static IOnMaterial ConstCast(IOnObject  from){ON_Material * ptr=Module1.ON_Material_ConstCast(((OnObject)from).m_cptr); if(ptr==null) return null; return new OnMaterial(ptr,from);}
    
	  protected override void Dispose([MarshalAs (UnmanagedType.U1)] bool disposing) { if (disposing){try {ClearPointers();} finally {base.Dispose(true);}}else{	base.Dispose(disposing);}}

    public unsafe int FindTexture(string filename, IOnTexture.TYPE type)
    {
      return Module1.ON_Material_FindTexture(m_cptr, filename, type);
    }

    public unsafe int FindTexture(string filename, IOnTexture.TYPE type, int i0)
    {
      return Module1.ON_Material_FindTexture(m_cptr, filename, type, i0);
    }

    public unsafe int FindTexture(System.Guid texture_id)
    {
      return Module1.ON_Material_FindTexture(m_cptr, texture_id);
    }
  }

#pragma warning restore 1591
}
