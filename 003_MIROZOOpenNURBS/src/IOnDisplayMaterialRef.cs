/*
 * Read-only pairing of a viewport id with a display material id, plus a comparison against another
 * such pair.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public interface IOnDisplayMaterialRef
    {
      Guid m_viewport_id { get;}

        Guid m_display_material_id { get;}

       int Compare(IOnDisplayMaterialRef other);
    
    }
}
