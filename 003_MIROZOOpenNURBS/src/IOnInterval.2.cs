using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    /// <summary>
    /// Closed interval stored as two values; it can be decreasing, so Min and Max may differ from
    /// [0] and [1].
    /// </summary>
    public interface IOnInterval : IEquatable<IOnInterval>, IComparable<IOnInterval>
    {


        #region public double this[int index1]

        /// <summary>
        ///  access to [0] and [1]
        /// </summary>
        /// <param name="index1">
        /// index1 to element value must be in range 0 to 1.
        /// </param>
        [System.Runtime.CompilerServices.SpecialName]
        double get_Item(int index1);

        /// <summary>
        /// Index 0 is the start and index 1 is the end; other indexes are invalid.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("m_t")]
        double this[int index1] { get;}

        #endregion

        #region public OnInterval ParameterAt(IOnInterval arg1)
        /// <summary>
        /// If arg1 is an interval [0.1, 0.6], then the normalized_interval = [0,1],
        /// the value of this is [m_t[0], m_t[0] + 0.5*(m_t[1]-m_t[0])]. 
        /// </summary>
        /// <param name="normalized_interval">
        /// has _t[0] = 0.0 and _t[1] = 1.0
        /// </param>
        OnInterval ParameterAt(IOnInterval normalized_interval);
        #endregion

        #region Member Function ParameterAt(double normalized_parameter)
        /// <summary>
        /// Convert
        ///       0.0 <= normalized_parameter <= 1.0
        /// into a parameter value.  If the interval is [3.0,7], then values of
        /// 0.0<=normalized_parameter<=1.0 are mapped to [3,7] via
        /// x -> interval[0] + x*(interval[1] - interval[0])
        /// No clamping of normalized_parameter to [0.0,1.0] is done.  If
        /// normalized_parameter = 0.5,  for example, the value parameter returned
        /// is 5.0.
        /// </summary>
        double ParameterAt(double normalized_parameter);
        #endregion


        #region Member Function NormalizedParameterAt(IOnInterval interval_parameter)
        /// <summary>
        /// Convert interval_parameter to normalized interval
        /// </summary>
        /// <param name="interval_parameter">
        /// If arg1 is an interval [0.1, 0.6], then the arg1 = [0,1],
        /// the value of this is [m_t[0]=-0.25, m_t[0]+0.5*(m_t[1]-m_t[0]) = 0.75]. 
        /// </param>
        OnInterval NormalizedParameterAt(IOnInterval interval_parameter);
        #endregion

        #region Member Function NormalizedParameterAt(double interval_parameter)
        /// <summary>
        /// Convert an interval_parameter value into a normalized parameter value.  If the interval is [3.0,7.0], then the values of
        /// 3.0<=interval_parameter<=7.0 are mapped to [0.0,1.0] via
        /// x -> (x-interval[0.0])/(interval[1.0] - interval[0.0])
        /// No clamping of the result to [0.0,1.0] is done.  If parameter = 5.0,
        /// for example, the value returned is 0.5.
        /// </summary>
        double NormalizedParameterAt(double interval_parameter);
        #endregion


        #region Genereal Public Methodes

        /// <summary>
        /// Smaller of the two ends, whichever one comes first.
        /// </summary>
        double Min();

        double Max();

        double Mid();

        /// <summary>
        /// End minus start, so a decreasing interval gives a negative length.
        /// </summary>
        double Length();

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsIncreasing();

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsDecreasing();

        /// <summary>
        /// True when the two ends differ; IsSingleton covers equal ends.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool IsInterval();

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsSingleton();

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsEmptySet();

        [return: MarshalAs(UnmanagedType.U1)]
        bool IsValid();

        int Compare(IOnInterval other);

        [return: MarshalAs(UnmanagedType.U1)]
        bool Includes(IOnInterval other);

        /// <summary>
        /// With bProperSubSet true, other must be strictly smaller than this interval.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool Includes(IOnInterval other, [MarshalAs(UnmanagedType.U1)] bool bProperSubSet);

        [return: MarshalAs(UnmanagedType.U1)]
        bool Includes(double t);

        /// <summary>
        /// With bTestOpenInterval true, the end values themselves do not count as included.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool Includes(double t, [MarshalAs(UnmanagedType.U1)] bool bTestOpenInterval);

        #endregion

        #region Overrides
        [return: MarshalAs(UnmanagedType.U1)]
        bool Equals(IOnInterval other);

        [return: MarshalAs(UnmanagedType.U1)]
        bool Equals(object obj);

        string ToString();

        /// <summary>
        /// Gives the same order as Compare, so IComparable sorting and native sorting agree.
        /// </summary>
        int CompareTo(IOnInterval other);


        #endregion

    }
}
