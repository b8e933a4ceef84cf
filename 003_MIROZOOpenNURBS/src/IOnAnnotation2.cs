/*
 * Declares a second annotation contract next to IOnAnnotation. It replaces the plain user-text
 * string with an IOnAnnotation2Text object that carries a System.Drawing rectangle, and adds
 * index, text height, justification and text-point queries. GetTextXform has two overloads: one
 * takes font, dimension style and viewport objects, the other takes raw text measurements and
 * camera axes. Both write their transform into a ref OnXform.
 */
using System;
using System.Runtime.InteropServices;
using System.Drawing;

namespace MIROZO.OpenNURBS
{
	public interface IOnAnnotation2 : IOnGeometry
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
		IOn2dPointArray m_points
		{
			get;
		}
		IOnAnnotation2Text m_usertext
		{
			get;
		}
		bool m_userpositionedtext
		{
			[return: MarshalAs(UnmanagedType.U1)]
			get;
		}
		int m_index
		{
			get;
		}
		double m_textheight
		{
			get;
		}
		uint m_justification
		{
			get;
		}
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsText();
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsLeader();
		[return: MarshalAs(UnmanagedType.U1)]
		bool IsDimension();
		int Index();
		double NumericValue();
		double Height();
		OnEnumerations.eAnnotationType Type();
		IOnPlane Plane();
		int PointCount();
		IOn2dPointArray Points();
		On2dPoint Point( int index );
		string UserText();
		[return: MarshalAs(UnmanagedType.U1)]
		bool UserPositionedText();
		OnEnumerations.eTextDisplayMode TextDisplayMode();
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetECStoWCSXform( ref OnXform arg1 );
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetWCStoECSXform( ref OnXform xform );
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetTextXform( Rectangle gdi_text_rect,
									IOnFont font,
									IOnDimStyle dimstyle, double dimscale,
									IOnViewport vp,
									ref OnXform xform
 );
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetTextXform( Rectangle gdi_text_rect,
									int gdi_height_of_I,
									double dimstyle_textheight,
									double dimstyle_textgap,
									OnEnumerations.eTextDisplayMode dimstyle_textalignment,
									double dimscale,
									IOn3dVector cameraX, IOn3dVector cameraY,
									ref OnXform xform
 );
		[return: MarshalAs(UnmanagedType.U1)]
		bool GetTextPoint( ref On2dPoint text_2d_point );

		public enum SYMBOLS { plusminussym = 177, diametersym = 216, radiussym = 82, degreesym = 176 }

		/// <summary>
		/// eTextJustification defines justification  for text objects
		/// </summary>
		public enum eTextJustification
		{
			/// <summary>
			/// Each combined value is the sum of one vertical flag and one horizontal flag below,
			/// e.g. tjTopRight 262148 = tjTop 262144 + tjRight 4, and tjMiddleLeft 131073 =
			/// tjMiddle 131072 + tjLeft 1, so either part can be tested with a bitwise AND.
			/// </summary>
			tjTopRight = 262148,
			tjTopCenter = 262146,
			tjTopLeft = 262145,
			tjMiddleRight = 131076,
			tjMiddleCenter = 131074,
			tjMiddleLeft = 131073,
			tjBottomRight = 65540,
			tjBottomCenter = 65538,
			tjBottomLeft = 65537,

			/// <summary>
			/// Vertical flags sit at bits 16, 17 and 18 (65536, 131072, 262144) and horizontal
			/// flags at bits 0, 1 and 2 (1, 2, 4), so the two groups never overlap.
			/// </summary>
			tjTop = 262144,
			tjMiddle = 131072,
			tjBottom = 65536,
			tjRight = 4,
			tjCenter = 2,
			tjLeft = 1,

			/// <summary>
			/// Zero means no flag from either group is set.
			/// </summary>
			tjUndefined = 0
		};
	}
}
