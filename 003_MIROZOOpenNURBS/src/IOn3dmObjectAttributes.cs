/*
 * A read-only view of a model object's attributes: identity, name, URL, layer, linetype and
 * material indexes, colors, plot weight, decoration, wire density, viewport and space. It also
 * queries mode, visibility, where each inherited setting comes from, group membership and display
 * materials. It builds on IOnObject and compares to other attribute sets through IEquatable.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
  public interface IOn3dmObjectAttributes : MIROZO.OpenNURBS.IOnObject, IEquatable<IOn3dmObjectAttributes>
  {
    Guid m_uuid { get; }

    string m_name { get; }

    string m_url { get;} 

    int m_layer_index { get; }

    int m_linetype_index { get; }

    int m_material_index { get; }

    IOnObjectRenderingAttributes m_rendering_attributes { get; }

    IOnColor m_color { get; }

    IOnColor m_plot_color { get; }

    double m_plot_weight_mm { get; }

    OnEnumerations.object_decoration m_object_decoration { get; }

    int m_wire_density { get; }

    Guid m_viewport_id { get; }

    OnEnumerations.active_space m_space { get; }


    OnEnumerations.object_mode Mode();

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsInstanceDefinitionObject();

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsVisible();

    OnEnumerations.object_linetype_source LinetypeSource();
    
    OnEnumerations.object_color_source ColorSource();
    
    OnEnumerations.plot_color_source PlotColorSource();
    
    OnEnumerations.plot_weight_source PlotWeightSource();
    
    OnEnumerations.display_mode DisplayMode();

    OnEnumerations.object_material_source MaterialSource();

    int GroupCount();

    /// <summary>
    /// Takes the concrete Arrayint by reference, while IsInGroups reads through IArrayint. Because
    /// the argument is ref, the caller's variable must be assigned before the call.
    /// </summary>
    int GetGroupList(ref Arrayint arg1);

    int TopGroup();

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsInGroup(int groupId);

    [return: MarshalAs(UnmanagedType.U1)]
    bool IsInGroups(IArrayint arg1);

    /// <summary>
    /// found_material is passed by value, so the call cannot replace the caller's variable, unlike
    /// the ref Guid in FindDisplayMaterialId.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool FindDisplayMaterialRef(IOnDisplayMaterialRef search_material, OnDisplayMaterialRef found_material);

    [return: MarshalAs(UnmanagedType.U1)]
    bool FindDisplayMaterialId(Guid viewport_id, ref Guid display_material_id);

    int DisplayMaterialRefCount();

    /// <summary>
    /// This overload of the IEquatable member returns a bool that is marshalled as one byte.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool Equals(IOn3dmObjectAttributes other);
  }
}
