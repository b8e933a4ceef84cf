using System;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Class ON_Interval
  /// Public
  /// </summary>
  public interface IOnInterval : IComparable<IOnInterval>, IEquatable<IOnInterval>, IDisposable
  {
    /// <summary>
    /// Native internal ON_Interval pointer
    /// </summary>
    IntPtr InternalPointer { get; }

    /// <summary>
    /// Interval end access
    /// </summary>
    /// <param name="index1">(int)</param>
    /// <returns>(double)</returns>
    [System.Runtime.CompilerServices.IndexerName("m_t")]
    double this[int index1] { get; set; }
    OnInterval ParameterAt( IOnInterval normalized_interval );
    OnInterval NormalizedParameterAt( IOnInterval interval_parameter );
    bool Equals( object obj );
    /// <summary>
    /// Destroy()
    /// Public Method
    /// </summary>
    /// <returns>(void)</returns>
    void Destroy();
    /// <summary>
    /// Set()
    /// Public Method
    /// </summary>
    /// <param name="t0">(double)</param>
    /// <param name="t1">(double)</param>
    /// <returns>(void)</returns>
    void Set( double t0, double t1 );
    /// <summary>
    /// ParameterAt()
    /// Public Method
    /// </summary>
    /// <param name="normalized_parameter">(double)</param>
    /// <returns>(double)</returns>
    double ParameterAt( double normalized_parameter );
    /// <summary>
    /// NormalizedParameterAt()
    /// Public Method
    /// </summary>
    /// <param name="interval_parameter">(double)</param>
    /// <returns>(double)</returns>
    double NormalizedParameterAt( double interval_parameter );
    /// <summary>
    /// Min()
    /// Public Method
    /// </summary>
    /// <returns>(double)</returns>
    double Min();
    /// <summary>
    /// Max()
    /// Public Method
    /// </summary>
    /// <returns>(double)</returns>
    double Max();
    /// <summary>
    /// Mid()
    /// Public Method
    /// </summary>
    /// <returns>(double)</returns>
    double Mid();
    /// <summary>
    /// Length()
    /// Public Method
    /// </summary>
    /// <returns>(double)</returns>
    double Length();
    /// <summary>
    /// IsIncreasing()
    /// Public Method
    /// </summary>
    /// <returns>(bool)</returns>
    bool IsIncreasing();
    /// <summary>
    /// IsDecreasing()
    /// Public Method
    /// </summary>
    /// <returns>(bool)</returns>
    bool IsDecreasing();
    /// <summary>
    /// IsInterval()
    /// Public Method
    /// </summary>
    /// <returns>(bool)</returns>
    bool IsInterval();
    /// <summary>
    /// IsSingleton()
    /// Public Method
    /// </summary>
    /// <returns>(bool)</returns>
    bool IsSingleton();
    /// <summary>
    /// IsEmptySet()
    /// Public Method
    /// </summary>
    /// <returns>(bool)</returns>
    bool IsEmptySet();
    /// <summary>
    /// IsValid()
    /// Public Method
    /// </summary>
    /// <returns>(bool)</returns>
    bool IsValid();
    /// <summary>
    /// MakeIncreasing()
    /// Public Method
    /// </summary>
    /// <returns>(bool)</returns>
    bool MakeIncreasing();
    /// <summary>
    /// Compare()
    /// Public Method
    /// </summary>
    /// <param name="other">(IOnInterval) (OnInterval)(ref)</param>
    /// <returns>(int)</returns>
    int Compare( IOnInterval other );
    /// <summary>
    /// Includes()
    /// Public Method
    /// </summary>
    /// <param name="other">(IOnInterval) (OnInterval)(ref)</param>
    /// <returns>(bool)</returns>
    bool Includes( IOnInterval other );
    /// <summary>
    /// Includes()
    /// Public Method
    /// </summary>
    /// <param name="other">(IOnInterval) (OnInterval)(ref)</param>
    /// <param name="bProperSubSet">(bool)</param>
    /// <returns>(bool)</returns>
    bool Includes( IOnInterval other
                 , bool bProperSubSet );
    /// <summary>
    /// Includes()
    /// Public Method
    /// </summary>
    /// <param name="t">(double)</param>
    /// <returns>(bool)</returns>
    bool Includes( double t );
    /// <summary>
    /// Includes()
    /// Public Method
    /// </summary>
    /// <param name="t">(double)</param>
    /// <param name="bTestOpenInterval">(bool)</param>
    /// <returns>(bool)</returns>
    bool Includes( double t
                 , bool bTestOpenInterval );
    /// <summary>
    /// Reverse()
    /// Public Method
    /// </summary>
    /// <returns>(void)</returns>
    void Reverse();
    /// <summary>
    /// Swap()
    /// Public Method
    /// </summary>
    /// <returns>(void)</returns>
    void Swap();
    /// <summary>
    /// Intersection()
    /// Public Method
    /// </summary>
    /// <param name="arg1">(IOnInterval) (OnInterval)(ref)</param>
    /// <param name="arg2">(IOnInterval) (OnInterval)(ref)</param>
    /// <returns>(bool)</returns>
    bool Intersection( IOnInterval arg1
                     , IOnInterval arg2 );
    /// <summary>
    /// Intersection()
    /// Public Method
    /// </summary>
    /// <param name="arg1">(IOnInterval) (OnInterval)(ref)</param>
    /// <returns>(bool)</returns>
    bool Intersection( IOnInterval arg1 );
    /// <summary>
    /// Union()
    /// Public Method
    /// </summary>
    /// <param name="arg1">(IOnInterval) (OnInterval)(ref)</param>
    /// <param name="arg2">(IOnInterval) (OnInterval)(ref)</param>
    /// <returns>(bool)</returns>
    bool Union( IOnInterval arg1
              , IOnInterval arg2 );
    /// <summary>
    /// Union()
    /// Public Method
    /// </summary>
    /// <param name="arg1">(IOnInterval) (OnInterval)(ref)</param>
    /// <returns>(bool)</returns>
    bool Union( IOnInterval arg1 );
    /// <summary>
    /// will return false if testing for equality with null
    /// </summary>
    /// <param name="other">(IOnInterval) (OnInterval)(ref)</param>
    /// <returns>(bool)</returns>
    bool Equals( IOnInterval other );
    /// <summary>
    /// ToString()
    /// Public Method
    /// </summary>
    /// <returns>(string)</returns>
    string ToString();
    /// <summary>
    /// will return 1 if other is null
    /// </summary>
    /// <param name="other">(IOnInterval) (OnInterval)(ref)</param>
    /// <returns>(int)</returns>
    int CompareTo( IOnInterval other );
  }
}
