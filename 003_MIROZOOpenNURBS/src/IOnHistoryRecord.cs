/*
 * Read-only history record that holds values under integer ids and returns them by type.
 * Single-value getters return a one-byte bool and hand the value back through a ref or out
 * argument. Plural getters return arrays or array wrapper types. The record also carries a command
 * id, a version, a record type and its own id. It can test whether an object uuid is an antecedent
 * and can report its values to a text log.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public interface IOnHistoryRecord : IOnObject
    {
        /// <summary>
        /// Each getter needs the value_id and a matching value type; the bool return reports
        /// success and the ref argument carries the result.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool GetStringValue(int value_id, ref string str);

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetBoolValue(int value_id, ref bool b);

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetIntValue(int value_id, ref int i);

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetDoubleValue(int value_id, ref double number);

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetPointValue(int value_id, ref On3dPoint point);

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetVectorValue(int value_id, ref On3dVector vector);

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetXformValue(int value_id, ref OnXform xform);

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetColorValue(int value_id, ref OnColor color);

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetObjRefValue(int value_id, ref OnObjRef oref);

        /// <summary>
        /// Fills the same OnObjRef type as GetObjRefValue, so the two getters differ by the stored
        /// value they read, not by their output type.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool GetPointOnObjectValue(int value_id, ref OnObjRef oref);

        /// <summary>
        /// Geometry getters use out instead of ref, so the caller passes no initial object and gets
        /// an interface reference back.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool GetCurveValue(int value_id, out IOnCurve curve);

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetSurfaceValue(int value_id, out IOnSurface surface);

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetBrepValue(int value_id, out IOnBrep brep);

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetMeshValue(int value_id, out IOnMesh mesh);
	
        [return: MarshalAs(UnmanagedType.U1)]
        bool GetGeometryValue(int value_id, out IOnGeometry geom);

        [return: MarshalAs(UnmanagedType.U1)]
        bool GetUuidValue(int value_id, ref Guid uuid);

        /// <summary>
        /// Plural getters return the whole list for an id: strings, bools, numbers, geometry and
        /// uuids come back as plain arrays, while points, vectors, transforms, colors and object
        /// references come back as Array wrapper types.
        /// </summary>
        string[] GetStringValues(int value_id);

        bool[] GetBoolValues(int value_id);

        int[] GetIntValues(int value_id);

        double[] GetDoubleValues(int value_id);

        ArrayOn3dPoint GetPointValues(int value_id);

        ArrayOn3dVector GetVectorValues(int value_id);

        ArrayOnXform GetXformValues(int value_id);

        ArrayOnColor GetColorValues(int value_id);

        ArrayOnObjRef GetObjRefValues(int value_id);

        IOnGeometry[] GetGeometryValues(int value_id);

        Guid[] GetUuidValues(int value_id);

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsAntecedent(Guid object_uuid);

        int ValueReport(OnTextLog text_log);

        Guid m_command_id { get;}

        int m_version { get;}

        RECORD_TYPE m_record_type { get;}

        Guid m_record_id { get;}

        public enum RECORD_TYPE
        {
            history_parameters = 0,
            feature_parameters = 1,
            force_32bit_record_type = -1
        }
    }
}
