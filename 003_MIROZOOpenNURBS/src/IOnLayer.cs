/*
 * Read-only layer record: index, its own id and its parent's id, IGES level, material and linetype
 * indexes, rendering attributes, display and plot colors, plot weight, name, and visible, locked
 * and expanded flags. Accessor methods sit alongside the fields, together with tests that combine
 * visibility and lock state.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public interface IOnLayer : IOnObject
    {
        int m_layer_index { get;}

        Guid m_layer_id { get;}

        Guid m_parent_layer_id { get;}

        int m_iges_level { get;}

        int m_material_index { get;}

        IOnRenderingAttributes m_rendering_attributes { get;}

        int m_linetype_index { get;}

        IOnColor m_color { get;}

        IOnColor m_plot_color { get;}

        /// <summary>
        /// The field name states millimeters as the unit; PlotWeight below returns a double whose
        /// name gives no unit.
        /// </summary>
        double m_plot_weight_mm { get;}

        string m_name { get;}

        bool m_bVisible { [return: MarshalAs(UnmanagedType.U1)] get;}

        bool m_bLocked { [return: MarshalAs(UnmanagedType.U1)] get;}

        bool m_bExpanded { [return: MarshalAs(UnmanagedType.U1)] get;}



        string LayerName();

        OnColor Color();

        OnColor PlotColor();

        int LinetypeIndex();

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsVisible();

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsLocked();

        /// <summary>
        /// These combined tests check visibility and lock state in a single call instead of two.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool IsVisibleAndNotLocked();

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsVisibleAndLocked();


        int RenderMaterialIndex();


        int LayerIndex();

        int IgesLevel();

        double PlotWeight();
    }
}
