/*
 * Declares the library's shared enumerations, nested inside OnEnumerations, and a family of
 * read-only collection interfaces, one per element type. Each collection interface pairs the
 * m_count and m_capacity properties with Count(), Capacity() and SizeOfArray(), plus First, Last
 * and an integer indexer. All of them extend IEnumerable, so foreach can walk them. Several
 * indexers return a value struct (System.Drawing.Color or a ValueTypes struct) under the name
 * ValueAt, while First and Last return the matching interface type. The bool, double and int
 * arrays add ICloneable and a raw pointer to their storage.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Groups the enumerations that are shared throughout the library.
  /// </summary>
  public interface OnEnumerations
  {
    /// <summary>
    /// OnEnumerations declares no members to implement; it only holds nested enums, reached as
    /// OnEnumerations.active_space and so on, which needs a C# version that allows types nested in
    /// interfaces. Because every enum's default value is 0, an unset field of this type reads as
    /// no_space.
    /// </summary>
    public enum active_space : int
    {
      no_space = 0,
      model_space = 1,
      page_space = 2
    }

    /// <summary>
    /// The numbers combine like bits: readwrite 3 is read 1 plus write 2, read3dm 5 is 4 plus 1,
    /// and write3dm 6 is 4 plus 2. So mode &amp; 1 is nonzero for read, readwrite and read3dm, and
    /// mode &amp; 2 is nonzero for write, readwrite and write3dm.
    /// </summary>
    public enum archive_mode : int
    {
      unknown_archive_mode = 0,
      read = 1,
      write = 2,
      readwrite = 3,
      read3dm = 5,
      write3dm = 6
    }

    /// <summary>
    /// Value 0 is the unknown kind, so a bitmap_type that was never assigned reads as
    /// unknown_bitmap_type rather than as a real format.
    /// </summary>
    public enum bitmap_type : int
    {
      unknown_bitmap_type = 0,
      windows_bitmap = 1,
      opengl_bitmap = 2,
      png_bitmap = 3
    }

    /// <summary>
    /// The locus variants are their plain counterparts plus 5. For example, C0_continuous 1 maps to
    /// C0_locus_continuous 6, and G2_continuous 5 maps to G2_locus_continuous 10. Code that
    /// converts between the two groups can add or subtract 5 only while this numbering holds.
    /// </summary>
    public enum continuity : int
    {
      unknown_continuity = 0,
      C0_continuous = 1,
      C1_continuous = 2,
      C2_continuous = 3,
      G1_continuous = 4,
      G2_continuous = 5,
      C0_locus_continuous = 6,
      C1_locus_continuous = 7,
      C2_locus_continuous = 8,
      G1_locus_continuous = 9,
      G2_locus_continuous = 10,
      Cinfinity_continuous = 11
    }

    /// <summary>
    /// world_cs is 0, so default(coordinate_system) and a zeroed field both mean world coordinates.
    /// </summary>
    public enum coordinate_system : int
    {
      world_cs = 0,
      camera_cs = 1,
      clip_cs = 2,
      screen_cs = 3
    }

    /// <summary>
    /// curvature_style_count 5 is one past the highest real style, max_curvature 4. It can bound a
    /// loop over the styles, but it is not a style itself.
    /// </summary>
    public enum curvature_style : int
    {
      unknown_curvature_style = 0,
      gaussian_curvature = 1,
      mean_curvature = 2,
      min_curvature = 3,
      max_curvature = 4,
      curvature_style_count = 5
    }

    /// <summary>
    /// curve_style_count 10 equals freeform_curve 9 plus one, so values from 0 up to count - 1
    /// cover every named style including unknown_curve_style.
    /// </summary>
    public enum curve_style : int
    {
      unknown_curve_style = 0,
      line = 1,
      circle = 2,
      ellipse = 3,
      parabola = 4,
      hyperbola = 5,
      planar_polyline = 6,
      polyline = 7,
      planar_freeform_curve = 8,
      freeform_curve = 9,
      curve_style_count = 10
    }

    public enum display_mode : int
    {
      default_display = 0,
      wireframe_display = 1,
      shaded_display = 2,
      renderpreview_display = 3
    }

    public enum distance_display_mode : int
    {
      /// <summary>
      /// The @ prefix lets the C# keyword serve as a member name; the member is named decimal, and
      /// that is the text ToString returns.
      /// </summary>
      @decimal = 0,
      fractional = 1,
      feet_inches = 2
    }

    /// <summary>
    /// dtNothing is 0, so an annotation type left at its default reads as no annotation.
    /// </summary>
    public enum eAnnotationType : int
    {
      dtNothing = 0,
      dtDimLinear = 1,
      dtDimAligned = 2,
      dtDimAngular = 3,
      dtDimDiameter = 4,
      dtDimRadius = 5,
      dtLeader = 6,
      dtTextBlock = 7,
      dtDimOrdinate = 8
    }

    /// <summary>
    /// Unlike most enums here, 0 is a real kind, ctCurve, not an unknown marker. A default or
    /// zeroed eCurveType therefore cannot be told apart from an explicit ctCurve.
    /// </summary>
    public enum eCurveType : int
    {
      ctCurve = 0,
      ctArc = 1,
      ctCircle = 2,
      ctLine = 3,
      ctNurbs = 4,
      ctOnsurface = 5,
      ctProxy = 6,
      ctPolycurve = 7,
      ctPolyline = 8
    }

    public enum eTextDisplayMode : int
    {
      dtNormal = 0,
      dtHorizontal = 1,
      dtAboveLine = 2,
      dtInLine = 3
    }

    /// <summary>
    /// little_endian is 0 and so is the default value of this enum.
    /// </summary>
    public enum endian : int
    {
      little_endian = 0,
      big_endian = 1
    }

    /// <summary>
    /// unknown_exception is 0; the other values number the archive and memory failures 1 to 7 with
    /// no gaps.
    /// </summary>
    public enum exception_type : int
    {
      unknown_exception = 0,
      out_of_memory = 1,
      corrupt_object = 2,
      unable_to_write_archive = 3,
      unable_to_read_archive = 4,
      unable_to_seek_archive = 5,
      unexpected_end_of_archive = 6,
      unexpected_value_in_archive = 7
    }

    /// <summary>
    /// knot_style_count 6 is one past non_uniform_knots 5, so it can size a table indexed by
    /// knot_style.
    /// </summary>
    public enum knot_style : int
    {
      unknown_knot_style = 0,
      uniform_knots = 1,
      quasi_uniform_knots = 2,
      piecewise_bezier_knots = 3,
      clamped_end_knots = 4,
      non_uniform_knots = 5,
      knot_style_count = 6
    }

    /// <summary>
    /// layer_mode_count 3 is one past locked_layer 2, which gives three real modes.
    /// </summary>
    public enum layer_mode : int
    {
      normal_layer = 0,
      hidden_layer = 1,
      locked_layer = 2,
      layer_mode_count = 3
    }

    /// <summary>
    /// Values 1 to 3 have no name, so casting those integers yields unnamed light_style values
    /// without error. light_style_count 13 is one past world_rectangular_light 12, not the number
    /// of named styles, which is 10 counting unknown_light_style. It works as an upper bound on
    /// values, not as a count.
    /// </summary>
    public enum light_style : int
    {
      unknown_light_style = 0,
      camera_directional_light = 4,
      camera_point_light = 5,
      camera_spot_light = 6,
      world_directional_light = 7,
      world_point_light = 8,
      world_spot_light = 9,
      ambient_light = 10,
      world_linear_light = 11,
      world_rectangular_light = 12,
      light_style_count = 13
    }

    public enum mesh_type : int
    {
      default_mesh = 0,
      render_mesh = 1,
      analysis_mesh = 2,
      preview_mesh = 3,
      any_mesh = 4
    }

    /// <summary>
    /// All four values are consecutive from 0, so color_from_parent is 3. The linetype, material,
    /// plot color and plot weight source enums also use 3 for parent, so a numeric cast between
    /// them keeps parent as parent.
    /// </summary>
    public enum object_color_source : int
    {
      color_from_layer = 0,
      color_from_object = 1,
      color_from_material = 2,
      color_from_parent = 3
    }

    /// <summary>
    /// The arrowheads are single bits, 8 and 16, and both_arrowhead 24 is their sum. So decoration
    /// &amp; start_arrowhead is nonzero for both start_arrowhead and both_arrowhead.
    /// </summary>
    public enum object_decoration : int
    {
      no_object_decoration = 0,
      start_arrowhead = 8,
      end_arrowhead = 16,
      both_arrowhead = 24
    }

    /// <summary>
    /// Value 2 is skipped, so parent stays 3 as in object_color_source. Casting color_from_material
    /// 2 into this enum gives an unnamed value.
    /// </summary>
    public enum object_linetype_source : int
    {
      linetype_from_layer = 0,
      linetype_from_object = 1,
      linetype_from_parent = 3
    }

    /// <summary>
    /// Same numbering as object_linetype_source: layer 0, object 1, parent 3, and 2 unnamed.
    /// </summary>
    public enum object_material_source : int
    {
      material_from_layer = 0,
      material_from_object = 1,
      material_from_parent = 3
    }

    /// <summary>
    /// object_mode_count 4 is one past idef_object 3.
    /// </summary>
    public enum object_mode : int
    {
      normal_object = 0,
      hidden_object = 1,
      locked_object = 2,
      idef_object = 3,
      object_mode_count = 4
    }

    /// <summary>
    /// The underlying type is uint, so any_object can hold all 32 bits set. Each other nonzero
    /// member is a single bit, so kinds combine with bitwise OR. Without a Flags attribute,
    /// ToString on a combination that matches no member returns the number rather than the names.
    /// </summary>
    public enum object_type : uint
    {
      unknown_object_type = 0u,
      point_object = 1u,
      pointset_object = 2u,
      curve_object = 4u,
      surface_object = 8u,
      brep_object = 16u,
      mesh_object = 32u,
      layer_object = 64u,
      material_object = 128u,
      light_object = 256u,
      annotation_object = 512u,
      userdata_object = 1024u,
      instance_definition = 2048u,
      instance_reference = 4096u,
      text_dot = 8192u,
      grip_object = 16384u,
      detail_object = 32768u,
      hatch_object = 65536u,
      morph_control_object = 131072u,
      /// <summary>
      /// The bits for 262144 and 1048576 have no member here, so object_type values carrying them
      /// print as numbers.
      /// </summary>
      loop_object = 524288u,
      polysrf_filter = 2097152u,
      edge_filter = 4194304u,
      polyedge_filter = 8388608u,
      meshvertex_object = 16777216u,
      meshedge_object = 33554432u,
      meshface_object = 67108864u,
      cage_object = 134217728u,
      phantom_object = 268435456u,
      clipplane_object = 536870912u,
      /// <summary>
      /// All 32 bits are set, so any_object &amp; x is nonzero for every named kind except
      /// unknown_object_type 0.
      /// </summary>
      any_object = 4294967295u
    }

    /// <summary>
    /// The named snaps are single bits in an int, so they combine with OR. os_all_snaps is -1,
    /// which in two's complement sets every bit, so testing any snap bit against it succeeds.
    /// </summary>
    public enum osnap_mode : int
    {
      os_all_snaps = -1,
      os_none = 0,
      os_near = 2,
      os_focus = 8,
      os_center = 32,
      os_vertex = 64,
      os_knot = 128,
      os_quadrant = 512,
      os_midpoint = 2048,
      os_intersection = 8192,
      os_end = 131072,
      os_perpendicular = 524288,
      os_tangent = 2097152,
      os_point = 134217728
    }

    /// <summary>
    /// Unlike the linetype and plot weight sources, value 2 is named here, as
    /// plot_color_from_display.
    /// </summary>
    public enum plot_color_source : int
    {
      plot_color_from_layer = 0,
      plot_color_from_object = 1,
      plot_color_from_display = 2,
      plot_color_from_parent = 3
    }

    /// <summary>
    /// Same numbering as the linetype and material sources: 2 is skipped and parent is 3.
    /// </summary>
    public enum plot_weight_source : int
    {
      plot_weight_from_layer = 0,
      plot_weight_from_object = 1,
      plot_weight_from_parent = 3
    }

    public enum point_style : int
    {
      unknown_point_style = 0,
      not_rational = 1,
      homogeneous_rational = 2,
      euclidean_rational = 3,
      intrinsic_point_style = 4,
      point_style_count = 5
    }

    /// <summary>
    /// heap_sort is 0, so an unset sort_algorithm selects heap_sort.
    /// </summary>
    public enum sort_algorithm : int
    {
      heap_sort = 0,
      quick_sort = 1
    }

    public enum surface_style : int
    {
      unknown_surface_style = 0,
      plane = 1,
      circular_cylinder = 2,
      elliptical_cylinder = 3,
      circular_cone = 4,
      elliptical_cone = 5,
      sphere = 6,
      torus = 7,
      surface_of_revolution = 8,
      ruled_surface = 9,
      freeform_surface = 10,
      surface_style_count = 11
    }

    public enum texture_mode : int
    {
      no_texture = 0,
      modulate_texture = 1,
      decal_texture = 2
    }

    /// <summary>
    /// The numbers follow no size order: microns 1 and millimeters 2 come before inches 8, while
    /// angstroms 12 comes after miles 10. Comparing or sorting unit_system values does not compare
    /// unit lengths.
    /// </summary>
    public enum unit_system : int
    {
      no_unit_system = 0,
      microns = 1,
      millimeters = 2,
      centimeters = 3,
      meters = 4,
      kilometers = 5,
      microinches = 6,
      mils = 7,
      inches = 8,
      feet = 9,
      miles = 10,
      /// <summary>
      /// custom_unit_system 11 sits between the imperial and the later metric units, so range
      /// checks such as value &lt;= miles do not cover all the units that follow it.
      /// </summary>
      custom_unit_system = 11,
      angstroms = 12,
      nanometers = 13,
      decimeters = 14,
      dekameters = 15,
      hectometers = 16,
      megameters = 17,
      gigameters = 18,
      yards = 19,
      printer_point = 20,
      printer_pica = 21,
      nautical_mile = 22,
      astronomical = 23,
      lightyears = 24,
      parsecs = 25
    }

    public enum view_projection : int
    {
      unknown_view = 0,
      parallel_view = 1,
      perspective_view = 2
    }

    /// <summary>
    /// model_view_type is 0 and is the default value of this enum.
    /// </summary>
    public enum view_type : int
    {
      model_view_type = 0,
      page_view_type = 1,
      nested_view_type = 2
    }
  }

  /// <summary>
  /// Represents a collection of pointers to ON_Color values.
  /// </summary>
  public interface IArrayOnColor : System.Collections.IEnumerable
  {
    /// <summary>
    /// Each collection declares its size twice, as m_count and m_capacity properties and as Count()
    /// and Capacity() methods. Nothing in these interfaces ties the two together, so an implementer
    /// must return the same figures from both.
    /// </summary>
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnColor First();
    IOnColor Last();

    /// <summary>
    /// IndexerName makes the indexer compile to get_ValueAt instead of the default Item. The
    /// indexer returns a System.Drawing.Color value, while First and Last return IOnColor.
    /// </summary>
    [System.Runtime.CompilerServices.IndexerName("ValueAt")]
    System.Drawing.Color this[Int32 index] { get; }

    /// <summary>
    /// Search takes the element interface, not a Color, so its argument has a different type from
    /// what the indexer returns.
    /// </summary>
    Int32 Search(IOnColor item);

    /// <summary>
    /// The flag is marshalled as a one-byte value when the call crosses into native code. A binary
    /// search only gives a meaningful index when the elements are already sorted in the order being
    /// searched.
    /// </summary>
    Int32 BinarySearch(IOnColor item, [MarshalAs(UnmanagedType.U1)]bool compare_increasing);
  }

  ///<summary>
  /// Represents a collection of pointers to ON_DimStyle values.
  ///</summary>
  public interface IArrayOnDimStyle : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnDimStyle First();
    IOnDimStyle Last();

    IOnDimStyle this[int index] { get; }
  }

  /// <summary>
  /// Represents a collection of pointers to ON_Font values.
  /// </summary>
  public interface IArrayOnFont : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnFont First();
    IOnFont Last();

    IOnFont this[int index] { get; }
  }

  /// <summary>
  /// Represents a collection of pointers to ON_Group values.
  /// </summary>
  public interface IArrayOnGroup : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnGroup First();
    IOnGroup Last();

    IOnGroup this[int index] { get; }
  }

  /// <summary>
  /// Represents a collection of pointers to OnHatchLine values.
  /// </summary>
  public interface IArrayOnHatchLine : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnHatchLine First();
    IOnHatchLine Last();

    IOnHatchLine this[int index] { get; }
  }

  /// <summary>
  /// Represents a collection of pointers to OnHatchPattern values.
  /// </summary>
  public interface IArrayOnHatchPattern : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnHatchPattern First();
    IOnHatchPattern Last();

    IOnHatchPattern this[int index] { get; }
  }

  /// <summary>
  /// Represents a collection of pointers to ON_InstanceDefinition values.
  /// </summary>
  public interface IArrayOnInstanceDefinition : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnInstanceDefinition First();
    IOnInstanceDefinition Last();

    IOnInstanceDefinition this[int index] { get; }
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArrayInterval class.
  /// </summary>
  public interface IArrayOnInterval : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnInterval First();
    IOnInterval Last();

    /// <summary>
    /// Returns the element as a ValueTypes.Interval struct exposed as ValueAt, whereas First and
    /// Last return IOnInterval.
    /// </summary>
    [System.Runtime.CompilerServices.IndexerName("ValueAt")]
    ValueTypes.Interval this[int index]{  get; }
}

  /// <summary>
  /// Contains an interface to the managed part of the OnArrayLine class.
  /// </summary>
  public interface IArrayOnLine : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnLine First();
    IOnLine Last();

    [System.Runtime.CompilerServices.IndexerName("ValueAt")]
    ValueTypes.Line this[int index] { get; }
  }

  /// <summary>
  /// Represents a collection of pointers to OnLayer values.
  /// </summary>
  public interface IArrayOnLayer : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnLayer First();
    IOnLayer Last();

    IOnLayer this[int index] { get; }
  }

  /// <summary>
  /// Represents a collection of pointers to OnLight values.
  /// </summary>
  public interface IArrayOnLight : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnLight First();
    IOnLight Last();

    IOnLight this[int index] { get; }
  }


  /// <summary>
  /// Represents a collection of pointers to ON_Linetype values.
  /// </summary>
  public interface IArrayOnLinetype : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnLinetype First();
    IOnLinetype Last();

    IOnLinetype this[int index] { get; }
  }

  /// <summary>
  /// Represents a collection of pointers to ON_LinetypeSegment values.
  /// </summary>
  public interface IArrayOnLinetypeSegment : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnLinetypeSegment First();
    IOnLinetypeSegment Last();

    IOnLinetypeSegment this[int index] { get; }
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArrayMappingChannel class.
  /// </summary>
  public interface IArrayOnMappingChannel : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnMappingChannel First();
    IOnMappingChannel Last();

    IOnMappingChannel this[int index] { get; }
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArrayMappingRef class.
  /// </summary>
  public interface IArrayOnMappingRef : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnMappingRef First();
    IOnMappingRef Last();

    IOnMappingRef this[int index] { get; }
  }

  /// <summary>
  /// Represents a collection of pointers to OnMaterial values.
  /// </summary>
  public interface IArrayOnMaterial : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnMaterial First();
    IOnMaterial Last();

    IOnMaterial this[int index] { get; }
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArrayMaterialRef class.
  /// </summary>
  public interface IArrayOnMaterialRef : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnMaterialRef First();
    IOnMaterialRef Last();

    IOnMaterialRef this[int index] { get; }
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArrayMeshFace class.
  /// </summary>
  public interface IArrayOnMeshFace : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    /// <summary>
    /// Besides the indexer, this collection offers Get by index, which returns the IOnMeshFace
    /// interface rather than the ValueTypes.MeshFace struct that ValueAt returns.
    /// </summary>
    IOnMeshFace Get(Int32 index);
    IOnMeshFace First();
    IOnMeshFace Last();

    /// <summary>
    /// Returns success as a one-byte bool and hands the four face vertex indices back through out
    /// parameters, so callers should test the result before they use v0 to v3.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool TryFastGet(Int32 index, out Int32 v0, out Int32 v1, out Int32 v2, out Int32 v3);


    [System.Runtime.CompilerServices.IndexerName("ValueAt")]
    ValueTypes.MeshFace this[int index] { get; }
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArrayMeshPart class.
  /// </summary>
  public interface IArrayOnMeshPart : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnMeshPart First();
    IOnMeshPart Last();

    IOnMeshPart this[int index] { get; }
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArrayMeshTopologyEdge class
  /// </summary>
  public interface IArrayOnMeshTopologyEdge : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnMeshTopologyEdge First();
    IOnMeshTopologyEdge Last();

    IOnMeshTopologyEdge this[int index] { get; }
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArrayMeshTopologyFace class
  /// </summary>
  public interface IArrayOnMeshTopologyFace : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnMeshTopologyFace First();
    IOnMeshTopologyFace Last();

    [System.Runtime.CompilerServices.IndexerName("ValueAt")]
    ValueTypes.MeshTopologyFace this[int index] { get; }
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArrayMeshTopologyVertex class
  /// </summary>
  public interface IArrayOnMeshTopologyVertex : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnMeshTopologyVertex First();
    IOnMeshTopologyVertex Last();

    IOnMeshTopologyVertex this[int index] { get; }
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArrayObjRef class.
  /// </summary>
  public interface IArrayOnObjRef : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnObjRef First();
    IOnObjRef Last();

    IOnObjRef this[int index] { get; }
  }

  /// <summary>
  /// Uses the int and uint aliases, which are the same types as Int32 and UInt32 in the other
  /// collection interfaces.
  /// </summary>
  public interface IArrayOnPlaneEquation : System.Collections.IEnumerable
  {
    int m_count { get; }
    int m_capacity { get; }

    int Count();
    int Capacity();
    uint SizeOfArray();
    IOnPlaneEquation First();
    IOnPlaneEquation Last();

    [System.Runtime.CompilerServices.IndexerName("ValueAt")]
    ValueTypes.PlaneEquation this[int index] { get; }
}


  /// <summary>
  /// Represents a collection of pointers to OnPlugInRef values.
  /// </summary>
  public interface IArrayOnPlugInRef : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnPlugInRef First();
    IOnPlugInRef Last();

    IOnPlugInRef this[int index] { get; }
  }

  /// <summary>
  /// Contains an interface to the managed part of the ON_SimpleArray template class.
  /// </summary>
  public interface IArrayOnSurfaceCurvature : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnSurfaceCurvature First();
    IOnSurfaceCurvature Last();

    IOnSurfaceCurvature this[int index] { get; }
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArrayTexture class
  /// </summary>
  public interface IArrayOnTexture : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnTexture First();
    IOnTexture Last();

    IOnTexture this[int index] { get; }
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArrayTextureCoordinates class
  /// </summary>
  public interface IArrayOnTextureCoordinates : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnTextureCoordinates First();
    IOnTextureCoordinates Last();

    IOnTextureCoordinates this[int index] { get; }
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArrayTextureMapping class.
  /// </summary>
  public interface IArrayOnTextureMapping : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnTextureMapping First();
    IOnTextureMapping Last();

    IOnTextureMapping this[int index] { get; }
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArray_X_MODEL_RENDER_LIGHT class.
  /// </summary>
  public interface IArrayOnXModel_RenderLight : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnXModel_RenderLight First();
    IOnXModel_RenderLight Last();

    IOnXModel_RenderLight this[int index] { get; }
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArray_X_MODEL_OBJECT class.
  /// </summary>
  public interface IArrayOnXModel_Object : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnXModel_Object First();
    IOnXModel_Object Last();

    IOnXModel_Object this[int index] { get; }
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArray_X_EVENT class.
  /// </summary>
  public interface IArrayOnX_EVENT : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnX_EVENT First();
    IOnX_EVENT Last();

    IOnX_EVENT this[int index] { get; }
  }

  /// <summary>
  /// Contains an interface to the managed part of the OnArrayXform class.
  /// </summary>
  public interface IArrayOnXform : System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }

    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();
    IOnXform First();
    IOnXform Last();

    [System.Runtime.CompilerServices.IndexerName("ValueAt")]
    ValueTypes.Xform this[int index] { get; }
  }

  #region IArrayInnerStructure

  /// <summary>
  /// Represents a collection of bool values.
  /// </summary>
  public interface IArraybool : System.ICloneable, System.Collections.IEnumerable
  {
    /// <summary>
    /// Unlike the element-interface collections, these three hold plain values, implement
    /// ICloneable, and expose ArrayPtr.
    /// </summary>
    Int32 m_count { get; }
    Int32 m_capacity { get; }
    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();

    /// <summary>
    /// The bool results are marshalled as one byte each, the same width used for the
    /// compare_increasing flag.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool First();

    [return: MarshalAs(UnmanagedType.U1)]
    bool Last();

    /// <summary>
    /// The marshalling attribute sits on the getter's return value, because an indexer has no
    /// return of its own to attach it to.
    /// </summary>
    bool this[int index] { [return: MarshalAs(UnmanagedType.U1)] get; }

    /// <summary>
    /// ArrayPtr gives a raw address with no length, so a reader needs Count() to know how many
    /// elements it may touch.
    /// </summary>
    IntPtr ArrayPtr();
  }

  /// <summary>
  /// Represents a collection of double values.
  /// </summary>
  public interface IArraydouble : System.ICloneable, System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }
    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();

    double First();

    double Last();

    double this[int index] { get; }

    /// <summary>
    /// Same contract as in IArraybool, with double elements.
    /// </summary>
    IntPtr ArrayPtr();
  }

  /// <summary>
  /// Represents a collection of int values.
  /// </summary>
  public interface IArrayint : System.ICloneable, System.Collections.IEnumerable
  {
    Int32 m_count { get; }
    Int32 m_capacity { get; }
    Int32 Count();
    Int32 Capacity();
    UInt32 SizeOfArray();

    Int32 First();

    Int32 Last();

    Int32 this[int index] { get; }

    /// <summary>
    /// Same contract as in IArraybool, with Int32 elements.
    /// </summary>
    IntPtr ArrayPtr();
  }

  #endregion IArrayInnerStructure
}
