namespace MIROZO.OpenNURBS
{
  using System;
  using System.Runtime.InteropServices;
  using System.Security;
#if URHNO_PINVOKE
  using Mono.Unix;
#endif
  

#pragma warning disable 1591

  public unsafe partial class OnTexture : OnObject, IOnTexture
  {
    internal unsafe ON_Texture* m_ptr;
    internal unsafe ON_Texture* m_cptr;

    public unsafe OnTexture() : this(Module1.ON_Texture_New((ON_Texture*)Module1.@new((uint)sizeof(ON_Texture))), true, null)
    {
    }

    internal unsafe OnTexture(ON_Texture* ptr, object owner) : base((ON_Object*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    internal unsafe OnTexture(ON_Texture* ptr, bool handleDelete, object owner) : base((ON_Object*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }
    internal unsafe void SetPointers(ON_Texture * cptr, ON_Texture* ptr) {  m_cptr = cptr; m_ptr = ptr; base.m_cptr = (ON_Object *) cptr; base.m_ptr = (ON_Object *) ptr; }
    
	[return: MarshalAs(UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs (UnmanagedType.U1)] bool bConstOnly)
    {
      if ( m_cptr==null && m_ptr==null && ptr!=IntPtr.Zero )
      {
        m_cptr = (ON_Texture*)ptr.ToPointer();
        if ( !bConstOnly )
          m_ptr = (ON_Texture*)ptr.ToPointer();
        base.SetNativePointers(ptr, bConstOnly);
        return true;
      }
      return false;
    }
    
	public unsafe static OnTexture WrapNativePointer(IntPtr ptr, [MarshalAs (UnmanagedType.U1)] bool isConst, [MarshalAs (UnmanagedType.U1)] bool doDelete, object owner)
    {
      if (ptr==IntPtr.Zero)
        return null;
      if ( isConst )
        return new OnTexture( (ON_Texture*)ptr.ToPointer(), owner );
      return new OnTexture((ON_Texture*)ptr.ToPointer(), doDelete, owner); 
    }

	public unsafe static OnTexture WrapNativePointer(IntPtr ptr, [MarshalAs (UnmanagedType.U1)] bool isConst, [MarshalAs (UnmanagedType.U1)] bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
        return new OnTexture((ON_Texture*)ptr.ToPointer(), null);
      return new OnTexture((ON_Texture*)ptr.ToPointer(), doDelete, null);
    }

    unsafe void ClearPointers()
    {    m_ptr = null;
      m_cptr = null;
    }


    public System.Guid m_texture_id {get{return Module1.CopyFromON_UUID(&((ON_Texture*) m_cptr)->m_texture_id);}}
    public int m_mapping_channel_id {get{return ((ON_Texture*) m_cptr)->m_mapping_channel_id;} set{if (m_ptr == null) throw new ConstException ("OnTexture","property_m_mapping_channel_id" ); ((ON_Texture*) m_ptr)->m_mapping_channel_id =value;}}
    public string m_filename {get{return new string( Module1.ON_wString_Array ( &((ON_Texture*) m_cptr)->m_filename));} set{if (m_ptr == null) throw new ConstException ("OnTexture","property_m_filename" ); Module1.ON_wString_Set(&((ON_Texture*) m_ptr)->m_filename, value);}}
    public bool m_filename_bRelativePath {[return: MarshalAs (UnmanagedType.U1)]get{return ((ON_Texture*) m_cptr)->m_filename_bRelativePath;} [param: MarshalAs (UnmanagedType.U1)]set{if (m_ptr == null) throw new ConstException ("OnTexture","property_m_filename_bRelativePath" ); ((ON_Texture*) m_ptr)->m_filename_bRelativePath =value;}}
    public bool m_bOn {[return: MarshalAs (UnmanagedType.U1)]get{return ((ON_Texture*) m_cptr)->m_bOn;} [param: MarshalAs (UnmanagedType.U1)]set{if (m_ptr == null) throw new ConstException ("OnTexture","property_m_bOn" ); ((ON_Texture*) m_ptr)->m_bOn =value;}}public IOnTexture.TYPE m_type { get { return (IOnTexture.TYPE) ( (ON_Texture*)m_cptr)->m_type;} set { if (m_ptr == null) throw new ConstException("OnTexture", "property_m_type"); ((ON_Texture*)m_ptr)->m_type = (int)value; } }public IOnTexture.MODE m_mode { get { return (IOnTexture.MODE) ( (ON_Texture*)m_cptr)->m_mode;} set { if (m_ptr == null) throw new ConstException("OnTexture", "property_m_mode"); ((ON_Texture*)m_ptr)->m_mode = (int)value; } }public IOnTexture.FILTER m_minfilter { get { return (IOnTexture.FILTER) ( (ON_Texture*)m_cptr)->m_minfilter;} set { if (m_ptr == null) throw new ConstException("OnTexture", "property_m_minfilter"); ((ON_Texture*)m_ptr)->m_minfilter = (int)value; } }public IOnTexture.FILTER m_magfilter { get { return (IOnTexture.FILTER) ( (ON_Texture*)m_cptr)->m_magfilter;} set { if (m_ptr == null) throw new ConstException("OnTexture", "property_m_magfilter"); ((ON_Texture*)m_ptr)->m_magfilter = (int)value; } }public IOnTexture.WRAP m_wrapu { get { return (IOnTexture.WRAP) ( (ON_Texture*)m_cptr)->m_wrapu;} set { if (m_ptr == null) throw new ConstException("OnTexture", "property_m_wrapu"); ((ON_Texture*)m_ptr)->m_wrapu = (int)value; } }public IOnTexture.WRAP m_wrapv { get { return (IOnTexture.WRAP) ( (ON_Texture*)m_cptr)->m_wrapv;} set { if (m_ptr == null) throw new ConstException("OnTexture", "property_m_wrapv"); ((ON_Texture*)m_ptr)->m_wrapv = (int)value; } }public IOnTexture.WRAP m_wrapw { get { return (IOnTexture.WRAP) ( (ON_Texture*)m_cptr)->m_wrapw;} set { if (m_ptr == null) throw new ConstException("OnTexture", "property_m_wrapw"); ((ON_Texture*)m_ptr)->m_wrapw = (int)value; } }    public bool m_bApply_uvw {[return: MarshalAs (UnmanagedType.U1)]get{return ((ON_Texture*) m_cptr)->m_bApply_uvw;} [param: MarshalAs (UnmanagedType.U1)]set{if (m_ptr == null) throw new ConstException ("OnTexture","property_m_bApply_uvw" ); ((ON_Texture*) m_ptr)->m_bApply_uvw =value;}}IOnXform IOnTexture.m_uvw {get{return new OnXform( &((ON_Texture*)m_cptr)->m_uvw, this);}} public OnXform m_uvw{get {if ( m_ptr==null ) return new OnXform( &((ON_Texture*)m_cptr)->m_uvw,this); return new OnXform(&((ON_Texture*)m_ptr)->m_uvw,false,this);} }IOnColor IOnTexture.m_border_color {get{return new OnColor( &((ON_Texture*)m_cptr)->m_border_color, this);}} public OnColor m_border_color{get {if ( m_ptr==null ) return new OnColor( &((ON_Texture*)m_cptr)->m_border_color,this); return new OnColor(&((ON_Texture*)m_ptr)->m_border_color,false,this);} }IOnColor IOnTexture.m_transparent_color {get{return new OnColor( &((ON_Texture*)m_cptr)->m_transparent_color, this);}} public OnColor m_transparent_color{get {if ( m_ptr==null ) return new OnColor( &((ON_Texture*)m_cptr)->m_transparent_color,this); return new OnColor(&((ON_Texture*)m_ptr)->m_transparent_color,false,this);} }
    public System.Guid m_transparency_texture_id {get{return Module1.CopyFromON_UUID(&((ON_Texture*) m_cptr)->m_transparency_texture_id);}}IOnInterval IOnTexture.m_bump_scale {get{return new OnInterval( &((ON_Texture*)m_cptr)->m_bump_scale, this);}} public OnInterval m_bump_scale{get {if ( m_ptr==null ) return new OnInterval( &((ON_Texture*)m_cptr)->m_bump_scale,this); return new OnInterval(&((ON_Texture*)m_ptr)->m_bump_scale,false,this);} }
    
    
    public double m_blend_constant_A {get{return ((ON_Texture*) m_cptr)->m_blend_constant_A;} set{if (m_ptr == null) throw new ConstException ("OnTexture","property_m_blend_constant_A" ); ((ON_Texture*) m_ptr)->m_blend_constant_A =value;}}
    [System.Runtime.CompilerServices.SpecialName]
    public unsafe double get_m_blend_A(int index1){ if( (uint)index1 > 3 ) throw new IndexOutOfRangeException(); return ((ON_Texture*) m_cptr)->m_blend_A[index1];}
    [System.Runtime.CompilerServices.SpecialName]
    public unsafe void set_m_blend_A(int index1, double arg){ if (m_ptr == null) throw new ConstException ("OnTexture","property_m_blend_A" ); if( (uint)index1 > 3 ) throw new IndexOutOfRangeException(); ((ON_Texture*) m_ptr)->m_blend_A[index1] = arg; }
    IOnColor IOnTexture.m_blend_constant_RGB {get{return new OnColor( &((ON_Texture*)m_cptr)->m_blend_constant_RGB, this);}} public OnColor m_blend_constant_RGB{get {if ( m_ptr==null ) return new OnColor( &((ON_Texture*)m_cptr)->m_blend_constant_RGB,this); return new OnColor(&((ON_Texture*)m_ptr)->m_blend_constant_RGB,false,this);} }
    [System.Runtime.CompilerServices.IndexerName("m_blend_RGB")]public unsafe double this[int index1]{ get{ if( (uint)index1 > 3 ) throw new IndexOutOfRangeException(); return ((ON_Texture*) m_cptr)->m_blend_RGB[index1];} set{ if (m_ptr == null) throw new ConstException ("OnTexture","property_m_blend_RGB" ); if( (uint)index1 > 3 ) throw new IndexOutOfRangeException(); ((ON_Texture*) m_ptr)->m_blend_RGB[index1] = value; } }
    public int m_blend_order {get{return ((ON_Texture*) m_cptr)->m_blend_order;} set{if (m_ptr == null) throw new ConstException ("OnTexture","property_m_blend_order" ); ((ON_Texture*) m_ptr)->m_blend_order =value;}}
    public System.Guid m_runtime_ptr_id {get{return Module1.CopyFromON_UUID(&((ON_Texture*) m_cptr)->m_runtime_ptr_id);}}
    public unsafe void Default()
    {if (m_ptr == null) throw new ConstException ("OnTexture","Default"); Module1.ON_Texture_Default( m_ptr);}
    public unsafe int Compare(IOnTexture  other){ON_Texture * arg0=((OnTexture)other).m_cptr; return Module1.ON_Texture_Compare(m_cptr,arg0);}
    [return: MarshalAs (UnmanagedType.U1)]
    public unsafe bool ReverseTextureCoordinate(int dir){if (m_ptr == null) throw new ConstException ("OnTexture","ReverseTextureCoordinate"); return Module1.ON_Texture_ReverseTextureCoordinate( m_ptr,dir);}
    [return: MarshalAs (UnmanagedType.U1)]
    public unsafe bool SwapTextureCoordinate(int i,int j){if (m_ptr == null) throw new ConstException ("OnTexture","SwapTextureCoordinate"); return Module1.ON_Texture_SwapTextureCoordinate( m_ptr,i,j);}
    [return: MarshalAs (UnmanagedType.U1)]
    public unsafe bool TileTextureCoordinate(int dir,double count,double offset){if (m_ptr == null) throw new ConstException ("OnTexture","TileTextureCoordinate"); return Module1.ON_Texture_TileTextureCoordinate( m_ptr,dir,count,offset);}
    public static IOnTexture.TYPE TypeFromInt(int i){ return (IOnTexture.TYPE) Module1.ON_Texture_TypeFromInt(i);}
    public static IOnTexture.MODE ModeFromInt (int i){ return (IOnTexture.MODE) Module1.ON_Texture_ModeFromInt(i);}
    public static IOnTexture.FILTER FilterFromInt (int i){ return (IOnTexture.FILTER) Module1.ON_Texture_FilterFromInt(i);}
    public static IOnTexture.WRAP WrapFromInt (int i){ return (IOnTexture.WRAP) Module1.ON_Texture_WrapFromInt(i);}
    public unsafe OnTexture Duplicate(){ON_Texture * ptr=Module1.ON_Texture_Duplicate(m_cptr); if(ptr==null) return null; return new OnTexture(ptr,true,null);}
    public unsafe static OnTexture Cast(OnObject  from){ON_Texture * ptr=Module1.ON_Texture_Cast((from).m_ptr);if(ptr==null) return null; return new OnTexture(ptr,false,from);}
    public unsafe static IOnTexture ConstCast(IOnObject  from){ON_Texture * ptr=Module1.ON_Texture_ConstCast(((OnObject)from).m_cptr); if(ptr==null) return null; return new OnTexture(ptr,from);}
    

	  	public unsafe bool IsTiled(int dir, ref double count, ref double offset)
	  	{
	  		return Module1.ON_Texture_IsTiled(m_cptr, dir, ref count, ref offset);
	  	}
	  protected override void Dispose([MarshalAs (UnmanagedType.U1)] bool disposing) { if (disposing){try {ClearPointers();} finally {base.Dispose(true);}}else{	base.Dispose(disposing);}}  }

#pragma warning restore 1591
}
