/*
 * Declares the read-only contract for an annotation geometry object. Get-only properties prefixed
 * m_ expose its fields, and accessor methods return the same data. Alongside these are type tests
 * and transforms between two coordinate systems. Every bool result is marshaled as a one-byte
 * value for interop with unmanaged code.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
	public interface IOnAnnotation: IOnGeometry
	{
		OnEnumerations.eAnnotationType m_type
		{
			get;
		}
		OnEnumerations.eTextDisplayMode m_textdisplaymode
		{
			get;
		}
		IOnPlane m_plane
		{
			get;
		}
		IArrayOn2dPoint m_points
		{
			get;
		}
		string m_usertext
		{
			get;
		}
		string m_defaulttext
		{
			get;
		}
		bool m_userpositionedtext
		{
			[return: MarshalAs(UnmanagedType.U1)]
			get;
		}
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsRealObject();
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsText();
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsLeader();
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsDimension();
		double NumericValue();
		OnEnumerations.eAnnotationType Type();
		OnEnumerations.eTextDisplayMode TextDisplayMode();
		OnPlane Plane();
		int PointCount();
		IArrayOn2dPoint Points();
		On2dPoint Point(int idx);
		string UserText();
		string DefaultText();
		[return: MarshalAs(UnmanagedType.U1)]
		bool UserPositionedText();
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetECStoWCSXform(ref OnXform xform);
		[return: MarshalAs(UnmanagedType.U1)]
		bool GeWCStoECSXform(ref OnXform xform);

		/// <summary>
		/// SYMBOLS is nested in the interface, so callers name it IOnAnnotation.SYMBOLS; its four
		/// integer values are fixed and distinct.
		/// </summary>
		public enum SYMBOLS { plusminussym = 177, diametersym = 216, radiussym = 82, degreesym = 176 }
	}
}
