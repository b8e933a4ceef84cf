using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    /// <summary>
    /// Describes a function evaluator: how many parameters it takes, how many values it returns,
    /// and the domain and periodicity of each parameter.
    /// </summary>
    public interface IOnEvaluator
    {
        int m_parameter_count { get;}// dimension of the curve/surface

      /// <summary>
      /// Number of values that will be returned. 6 = 3D point and 3d vector
      /// may be for a curve curvature min and max values
      /// </summary>
        int m_value_count { get;}

        /// <summary>
        /// One interval for each parameter, taken in the same order as m_bPeriodicParameter.
        /// </summary>
        IArrayOnInterval m_domain { get;}

        IArraybool m_bPeriodicParameter { get;}

        [return: MarshalAs(UnmanagedType.U1)]
        bool FiniteDomain();

        [return: MarshalAs(UnmanagedType.U1)]
        bool Periodic(int parameter_index);

        /// <summary>
        /// parameter_index must be below m_parameter_count.
        /// </summary>
        OnInterval Domain(int parameter_index);
    }
}
