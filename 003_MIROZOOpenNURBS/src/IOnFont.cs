/*
 * Read-only font record: name, weight, italic flag, linefeed ratio, index and id as fields, with
 * accessor methods and derived metrics such as a bold test, heights and an ascent ratio.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public interface IOnFont : IOnObject
    {
        string m_font_name { get;}

        int m_font_weight { get;}

        /// <summary>
        /// The getter's bool is marshalled as one byte, the same MarshalAs rule used on the method
        /// returns below.
        /// </summary>
        bool m_font_italic { [return: MarshalAs(UnmanagedType.U1)] get;}

        double m_linefeed_ratio { get;}

        int m_font_index { get;}

        System.Guid m_font_id { get;}

        void GetFontName(ref string arg1);

        string FontName();

        int FontIndex();

        double LinefeedRatio();

        void GetFontFaceName(ref string arg1);

        string FontFaceName();

        int FontWeight();

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsItalic();

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsBold();

        int HeightOfI();

        int HeightOfLinefeed();

        double AscentRatio();
    }
}
