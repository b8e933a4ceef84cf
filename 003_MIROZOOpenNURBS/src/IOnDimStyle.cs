using System;
using System.Runtime.InteropServices;
namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Read-only view of a dimension style; properties mirror the stored fields and methods return
  /// the same values through accessors.
  /// </summary>
  public interface IOnDimStyle : IOnObject
  {
    /// <summary>
    /// Field identifiers checked with IsFieldValid; fn_last marks the end and is one past the
    /// highest real field, so a loop over fields stops before it.
    /// </summary>
    public enum eField
    {
        fn_name					=  0,
        fn_index				=  1,
        fn_extextension			=  2,
        fn_extoffset			=  3,
        fn_arrowsize				=  4,

        fn_centermark			=  5,
        fn_textgap				=  6,
	    fn_textheight			=  7,
	    fn_textalign			=  8,

        fn_arrowtype				=  9,

        fn_angularunits			= 10,
        fn_lengthformat			= 11,
        fn_angleformat			= 12,
        fn_angleresolution		= 13,

        fn_lengthresolution			= 14,

        fn_fontindex				= 15,
        fn_lengthfactor			= 16,
        fn_bAlternate                     = 17,
	    fn_alternate_lengthfactor	= 18,
	    fn_alternate_lengthformat	= 19,
        fn_alternate_lengthresolution= 20,
	    fn_alternate_angleformat	= 21,
        fn_alternate_angleresolution	= 22,
	    fn_prefix				= 23,
	    fn_suffix				= 24,
	    fn_alternate_prefix			= 25,
        fn_alternate_suffix			= 26,
        fn_dimextension			= 27,
        fn_leaderarrowsize		= 28,
        fn_leaderarrowtype		= 29,
	    fn_suppressextension1	    = 30,
	    fn_suppressextension2	    = 31,
        fn_last					= 32 
   }
        /// <summary>
        /// Values a style's arrow type can hold; ArrowType and LeaderArrowType return them as plain
        /// int, so cast before comparing.
        /// </summary>
        public enum eArrowType
        {
		solidtriangle		= 0,
		dot			= 1,
	    tick			= 2,
    	    shorttriangle		= 3,
	    arrow			= 4,
	    rectangle		=5
    }
        string m_dimstyle_name { get;}

        int m_dimstyle_index { get;}

        Guid m_dimstyle_id { get;}

      /// <summary>
      /// an offset for exentension lines
      /// </summary>
        double m_extextension { get;}

      /// <summary>
      ///  a gap between object and start of exention lgines
      /// </summary>
		    double m_extoffset { get;}

        double m_arrowsize { get;}

        double m_centermark { get;}

      /// <summary>
      /// a text gap between text and dimension or leader lines
      /// </summary>
        double m_textgap { get;}

        double m_textheight { get;}

    /// <summary>
    /// initial text alignment
    /// </summary>
        int m_textalign { get;}

        int m_arrowtype { get;}

    /// <summary>
    /// style angle of dimension
    /// </summary>
        int m_angularunits { get;}

    /// <summary>
    /// format for linear dimension
    /// </summary>
        int m_lengthformat { get;}

      /// <summary>
      /// format for angle dimension
      /// </summary>
        int m_angleformat { get;}

        int m_angleresolution { get;}

        int m_lengthresolution { get;}

        int m_fontindex { get;}

        double m_lengthfactor { get;}
        /// <summary>
        /// Marshalled as a single byte so the bool matches a one-byte native bool rather than the
        /// four-byte default.
        /// </summary>
        bool m_bAlternate { [return: MarshalAs(UnmanagedType.U1)] get;}

        double m_alternate_lengthfactor { get;}

        int m_alternate_lengthformat { get;}

        int m_alternate_lengthresolution { get;}

        int m_alternate_angleformat { get;}

        int m_alternate_angleresolution { get;}

        string m_prefix { get;}

        string m_suffix { get;}

        string m_alternate_prefix { get;}

      /// <summary>
      /// can contain %s for imperial format hints.
      /// </summary>
		    string m_alternate_suffix { get;}

        /// <summary>
        /// Bit set read by IsFieldValid; each eField value picks one bit.
        /// </summary>
        uint m_valid { get;}

        double m_dimextension { get;}

        double m_leaderarrowsize { get;}

        int m_leaderarrowtype { get;}

        bool m_bSuppressExtension1 { [return: MarshalAs(UnmanagedType.U1)] get;}

        bool m_bSuppressExtension2 { [return: MarshalAs(UnmanagedType.U1)] get;}

    /// <summary>
    /// Fills the ref string instead of returning one; Name gives the same text as a return value.
    /// </summary>
    void GetName(ref string arg1);

    string Name();

    int Index();

    /// <summary>
    /// dimstyle - which should be defined in units of the drawing, and no scale factor!
    /// </summary>

    /// <returns>
    /// distance in model displayMode units that extension geometry and lines extend past the dimension line.
    /// </returns>
    double ExtExtension();

    /// <summary>
    /// dimstyle - which should be defined in units of the drawing and no scale factor!
    /// </summary>

    /// <returns> distance in model units that extension lines are from object geometry.
    /// </returns>
    double ExtOffset();

    /// <summary>
    /// dimstyle - which should be defined in units of the drawing, and no scale factor!
    /// </summary>
    double ArrowSize();

    double LeaderArrowSize();

    double CenterMark();

    int TextAlignment();

    int ArrowType();

    int LeaderArrowType();

    int AngularUnits();

    int LengthFormat();

    int AngleFormat();

    int LengthResolution();

    int AngleResolution();
    /// <summary>
    /// font index 0 is always set to "Arial" font
    /// </summary>

    /// <returns>
    /// font index into OnFont table that will be used to display dimension text
    /// Returns -1 for all dimstyles in version older than 2.0
    /// </returns>
    int FontIndex();

    double TextGap();

    double TextHeight();

    double LengthFactor();

    /// <summary>
    /// True when alternate units are shown, which gives the AlternateLength and AlternateAngle
    /// settings their effect.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool Alternate();

    /// <summary>
    /// dimstyle length factor for alternate units 
    /// </summary>
    double AlternateLengthFactor();

    int AlternateLengthFormat();

    int AlternateLengthResolution();

    int AlternateAngleFormat();

    int AlternateAngleResolution();

    /// <summary>
    /// Each Get pair writes into the passed string, while the matching no-argument method returns
    /// the text.
    /// </summary>
    void GetPrefix(ref string arg1);

    string Prefix();

    void GetSuffix(ref string arg1);

    string Suffix();

    void GetAlternatePrefix(ref string arg1);

    string AlternatePrefix();

    void GetAlternateSuffix(ref string arg1);

    string AlternateSuffix();

    [return: MarshalAs(UnmanagedType.U1)]
    bool SuppressExtension1();

    [return: MarshalAs(UnmanagedType.U1)]
    bool SuppressExtension2();

    /// <summary>
    /// Tells whether the given field was set in this style, so a caller can tell a set value from
    /// an inherited one.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    bool IsFieldValid(eField arg1);

    double DimExtension();
    }
}
