/*
 * Hatch boundary loop: its curve, whether it is an outer or an inner loop, validation, a debug
 * dump and archive writing.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public interface IOnHatchLoop
    {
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

        IOnCurve Curve();

        eLoopType Type();

        /// <summary>
        /// The values 0 and 1 are set explicitly, so casts between int and eLoopType keep this
        /// mapping.
        /// </summary>
        public enum eLoopType
        {
            ltOuter = 0,

  	        ltInner = 1
        }
    }
}
