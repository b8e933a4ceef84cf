/*
 * Read-only hatch pattern record: index, name, id, fill type, description and hatch lines, with
 * accessors that also read single lines by index.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public interface IOnHatchPattern : IOnObject
    {

        int m_hatchpattern_index{ get;}

        string m_hatchpattern_name{ get;}

        Guid m_hatchpattern_id{ get;}

        eFillType m_type{ get;}

        string m_description{ get;}

        IArrayOnHatchLine m_lines{ get;}


        eFillType FillType();

        void GetName(ref string @string);

        string Name();

        void GetDescription(ref string @string);

        string Description();

        int Index();

        int HatchLineCount();

        IOnHatchLine HatchLine(int index);

        /// <summary>
        /// ftLast follows the three fill kinds with the value 3, which equals their count.
        /// </summary>
        public enum eFillType
        {
            ftSolid = 0,
            ftLines = 1,
            ftGradient = 2,
            ftLast = 3
        }
    }
}
