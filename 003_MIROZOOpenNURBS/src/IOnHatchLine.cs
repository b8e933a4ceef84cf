/*
 * One line family of a hatch pattern: angle, base point, offset vector and dash list, with
 * validation, a debug dump, archive writing and getters.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public interface IOnHatchLine
    {
        double m_angle { get;}

        IOn2dPoint m_base { get;}

        IOn2dVector m_offset { get;}

        IArraydouble m_dashes { get;}

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsValid();

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsValid(OnTextLog text_log);

        /// <summary>
        /// For debugging purposes only.
        /// </summary>
        void Dump(ref OnTextLog arg1);

        [return: MarshalAs(UnmanagedType.U1)]
        bool Write(ref OnBinaryArchive arg1);

        double Angle();

        On2dPoint Base();

        On2dVector Offset();

        int DashCount();

        double Dash(int index);

        /// <summary>
        /// Returns all four line properties at once through ref arguments; the @ prefix lets the C#
        /// keyword base serve as a parameter name.
        /// </summary>
        void GetLineData(ref double angle, ref On2dPoint @base, ref On2dVector offset, ref Arraydouble dashes);

        double GetPatternLength();
    }
}
