/*
 * Base geometry contract on top of IOnObject, with bounding-box queries, dimension, deformability
 * and morphability tests, boundary-representation conversion, a component index and point
 * evaluation from an object reference. Boxes are returned either as min and max points or as a box
 * value. The box overloads differ in whether the grow flag is an int or a one-byte bool, and in
 * whether they take OnBoundingBox or the ValueTypes BoundingBox.
 */
using System.Runtime.InteropServices;
using MIROZO.OpenNURBS.ValueTypes;

namespace MIROZO.OpenNURBS
{
    public interface IOnGeometry : IOnObject
    {
        OnBoundingBox BoundingBox();

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetBoundingBox(ref On3dPoint bbox_min, ref On3dPoint bbox_max);

        /// <summary>
        /// Here the grow flag is an int, while the BoundingBox overloads take a U1-marshalled bool,
        /// so the flag's type depends on the overload.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool GetBoundingBox(ref On3dPoint bbox_min, ref On3dPoint bbox_max, int bGrowBox);

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetBoundingBox(ref OnBoundingBox bbox);

        /// <summary>
        /// Takes the ValueTypes BoundingBox rather than OnBoundingBox, and its grow flag is
        /// marshalled as a one-byte bool.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool GetBoundingBox(ref BoundingBox bbox, [MarshalAs(UnmanagedType.U1)] bool bGrowBox);

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetBoundingBox(ref OnBoundingBox bbox, int bGrowBox);

        int Dimension();

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetTightBoundingBox(ref OnBoundingBox tight_bbox);

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetTightBoundingBox(ref OnBoundingBox tight_bbox, int bGrowBox);

	      /// <summary>
	      /// This tight-box overload uses the ValueTypes BoundingBox and Xform, while the next one
	      /// uses OnBoundingBox and IOnXform with an int flag.
	      /// </summary>
	      [return: MarshalAs(UnmanagedType.U1)]
	      bool GetTightBoundingBox(ref BoundingBox tight_bbox, [MarshalAs(UnmanagedType.U1)] bool grow_box, Xform xform);

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetTightBoundingBox(ref OnBoundingBox tight_bbox, int bGrowBox, IOnXform xform);

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsDeformable();

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsMorphable();

        [return: MarshalAs(UnmanagedType.U1)]
        bool HasBrepForm();

        OnBrep BrepForm();

        /// <summary>
        /// Second form of BrepForm that takes an existing OnBrep argument, next to the
        /// parameterless form above.
        /// </summary>
        OnBrep BrepForm(OnBrep brep);

        OnCOMPONENT_INDEX ComponentIndex();

        [return: MarshalAs(UnmanagedType.U1)]
        bool EvaluatePoint(IOnObjRef objref, ref On3dPoint point);    
    }
}
