/*
 * Read-only light description built on IOnGeometry: index, id, name, on flag, style, colors,
 * location, direction, length and width vectors, intensity, wattage, spot values, attenuation and
 * shadow intensity. Colors appear both as IOnColor fields and as System.Drawing.Color properties.
 * Many fields have matching methods, and some methods give derived values such as power in lumens
 * or candela and the spot angle in degrees or radians.
 */
using System;
using System.Drawing;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public interface IOnLight : IOnGeometry
    {

        int m_light_index { get;}

        Guid m_light_id { get;}

        string m_light_name { get;}

        bool m_bOn { [return: MarshalAs(UnmanagedType.U1)] get;}

        OnEnumerations.light_style m_style { get;}

        IOnColor m_ambient { get;}

        IOnColor m_diffuse { get;}

        IOnColor m_specular { get;}

        /// <summary>
        /// These are System.Drawing.Color properties, next to the IOnColor fields above.
        /// </summary>
        Color AmbientComponent { get;}

        Color DiffuseComponent { get;}

        Color SpecularComponent { get;}

        IOn3dVector m_direction { get;}

        IOn3dPoint m_location { get;}

        IOn3dVector m_length { get;}

        IOn3dVector m_width { get;}

        double m_intensity { get;}

        double m_watts { get;}

        double m_spot_angle { get;}

        double m_spot_exponent { get;}

        double m_hotspot { get;}

        IOn3dVector m_attenuation { get;}

        double m_shadow_intensity { get;}

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsEnabled();

        OnEnumerations.light_style Style();

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsPointLight();

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsDirectionalLight();

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsSpotLight();

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsLinearLight();

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsRectangularLight();

        OnEnumerations.coordinate_system CoordinateSystem();

        /// <summary>
        /// Needs a viewport and a target coordinate system; the transform is written into the ref
        /// argument and the bool return reports success.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool GetLightXform(IOnViewport vp, OnEnumerations.coordinate_system dest_cs, ref OnXform xform);

        On3dPoint Location();

        On3dVector Direction();

        On3dVector PerpindicularDirection();

        double Intensity();

        double PowerWatts();

        double PowerLumens();

        double PowerCandela();

      OnColor Ambient();

      OnColor Diffuse();

      OnColor Specular();

      /// <summary>
      /// The overload taking a double returns one attenuation value, while the parameterless
      /// overload returns the attenuation vector.
      /// </summary>
      double Attenuation(double arg1);

      On3dVector Attenuation();

      double SpotAngleDegrees();

      double SpotAngleRadians();

      double SpotExponent();

      double HotSpot();

      /// <summary>
      /// Both radii are written through ref arguments, and the one-byte bool return reports
      /// success.
      /// </summary>
      [return: MarshalAs(UnmanagedType.U1)]
      bool GetSpotLightRadii(ref double inner_radius, ref double outer_radius);

      On3dVector Length();

      On3dVector Width();

      double ShadowIntensity();

      int LightIndex();

      string LightName();
  }
}
