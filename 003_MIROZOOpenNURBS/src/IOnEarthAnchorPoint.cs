/*
 * Read-only anchor that ties a model base point and model north and east vectors to a latitude,
 * longitude and elevation, with a name, description and link text. Methods write the anchor to an
 * archive, build a compass plane and build a model-to-earth transform. Every bool return is
 * marshalled as a single byte.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public interface IOnEarthAnchorPoint
    {
        double m_earth_basepoint_latitude { get;}

        double m_earth_basepoint_longitude { get;}

        double m_earth_basepoint_elevation { get;}

        int m_earth_basepoint_elevation_zero { get;}

        IOn3dPoint m_model_basepoint { get;}

        IOn3dVector m_model_north { get;}

        IOn3dVector m_model_east { get;}

        Guid m_id { get;}

        string m_name { get;}

        string m_description { get;}

        string m_url { get;}

        string m_url_tag { get;}

        [return: MarshalAs(UnmanagedType.U1)]
        bool Write(ref OnBinaryArchive arg1);

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetModelCompass(ref OnPlane model_compass);

        /// <summary>
        /// The model unit system is an input, the transform is written into the ref argument, and
        /// the bool return reports success.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool GetModelToEarthXform(IOnUnitSystem model_unit_system, ref OnXform model_to_earth);   
    }
}
