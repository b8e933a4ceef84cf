/*
 * Exposes a read-only, indexable collection of curves with count, capacity and byte-size queries,
 * enumerable through the non-generic IEnumerable.
 */
using System;
using System.Collections.Generic;
using MIROZO.OpenNURBS.ValueTypes;
using System.Collections;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Enumeration through IEnumerable yields object, so foreach callers must cast to IOnCurve,
  /// unlike with the typed indexer.
  /// </summary>
  public interface IOnCurveArray : IEnumerable
  {
    int m_count { get; }
    int m_capacity { get; }
    int Count();
    int Capacity();
    UInt32 SizeOfArray();
    IOnCurve First();
    IOnCurve Last();
    IOnCurve this[int index] { get; }
  }
}
