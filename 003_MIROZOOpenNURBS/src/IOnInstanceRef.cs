/*
 * Geometry that refers to an instance definition by uuid and carries a transform and a bounding
 * box.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public interface IOnInstanceRef : IOnGeometry
    {
        Guid m_instance_definition_uuid { get;}

        IOnXform m_xform { get;}

        IOnBoundingBox m_bbox { get;}
    }
}
