/*
 * The read-only root of a model's settings, which mostly hands out other read-only views. These
 * cover units and tolerances for model and page, three mesh-parameter sets, annotation, render,
 * grid and IO settings, named construction planes and views, and plugin references. Beside them
 * sit the current indexes and colors, each with its source enumeration where one exists.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn3dmSettings
  {
    string m_model_URL { get; }

    IOn3dPoint m_model_basepoint { get; }

    IOnEarthAnchorPoint m_earth_anchor_point { get; }

    /// <summary>
    /// Model and page each have their own units-and-tolerances object of the same interface.
    /// </summary>
    IOn3dmUnitsAndTolerances m_ModelUnitsAndTolerances { get;}

    IOn3dmUnitsAndTolerances m_PageUnitsAndTolerances { get;}

    /// <summary>
    /// Three separate mesh-parameter sets share the IOnMeshParameters interface.
    /// </summary>
    IOnMeshParameters m_RenderMeshSettings { get;}

    IOnMeshParameters m_CustomRenderMeshSettings { get;}

    IOnMeshParameters m_AnalysisMeshSettings { get;}

    IOn3dmAnnotationSettings m_AnnotationSettings { get;}

    IArrayOn3dmConstructionPlane m_named_cplanes { get;}

    /// <summary>
    /// Named views and views use the same IArrayOn3dmView type.
    /// </summary>
    IArrayOn3dmView m_named_views { get;}

    IArrayOn3dmView m_views { get;}

    Guid m_active_view_id { get;}

    /// <summary>
    /// Material, color, plot color and linetype each pair with a source enumeration; layer, font,
    /// dimension style and wire density have none.
    /// </summary>
    int m_current_layer_index { get;}

    int m_current_material_index { get;}

    OnEnumerations.object_material_source m_current_material_source { get;}

    IOnColor m_current_color { get;}

    OnEnumerations.object_color_source m_current_color_source { get;}

    IOnColor m_current_plot_color { get;}

    OnEnumerations.plot_color_source m_current_plot_color_source { get;}

    int m_current_linetype_index { get;}

    OnEnumerations.object_linetype_source m_current_linetype_source { get;}

    int m_current_font_index { get;}

    int m_current_dimstyle_index { get;}

    int m_current_wire_density { get;}

    IOn3dmRenderSettings m_RenderSettings { get;}

    IOn3dmConstructionPlaneGridDefaults m_GridDefaults { get;}

    double m_linetype_display_scale { get;}

    IArrayOnPlugInRef m_plugin_list { get;}

    IOn3dmIOSettings m_IO_settings { get;}


    [return: MarshalAs(UnmanagedType.U1)]
    bool Write(ref OnBinaryArchive arg1);

    void Dump(ref OnTextLog arg1);
  }

}
