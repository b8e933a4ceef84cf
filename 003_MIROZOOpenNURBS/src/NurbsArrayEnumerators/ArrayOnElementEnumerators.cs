/*
 * Adapts each wrapped array type to the non-generic IEnumerator interface so callers can walk its
 * elements one by one. Every enumerator keeps the array in m_list and a cursor in m_index that
 * starts at -1, before the first element. MoveNext advances the cursor and clamps it at the
 * array's Count. Current re-checks the cursor against Count, then reads the element through the
 * indexer or get_iDefault, depending on whether m_ptr matches m_cptr or ConstPointer; otherwise it
 * throws InvalidOperationException. Reset returns the cursor to -1. Count is asked for on each
 * call, never cached, so bounds follow the array's length at that moment.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using MIROZO.OpenNURBS;

namespace NurbsArrayEnumerators
{
	/// <summary>
	/// Walks an ArrayOnLight; the same cursor scheme is repeated, type by type, in each enumerator
	/// below.
	/// </summary>
	internal class LightArrayEnumerator : IEnumerator
	{
		/// <summary>
		/// Array being walked, kept as passed in; the constructor does not check it.
		/// </summary>
		public ArrayOnLight m_list;

		/// <summary>
		/// Cursor: -1 before the first MoveNext, 0 to Count-1 while on an element, and Count once
		/// the walk has gone past the end.
		/// </summary>
		public int m_index;

		public LightArrayEnumerator(ArrayOnLight list)
		{
			m_list = list;
			// Starting at -1 makes the first MoveNext land on index 0 and keeps Current invalid
			// until MoveNext has been called, as IEnumerator expects.
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				// A cursor of -1 means MoveNext has not run yet, or Reset was called, so there is
				// no current element and the getter falls through to the throw.
				if (-1 != m_index)
				{
					ArrayOnLight arrayOnLight = m_list;
					int num = m_index;
					// Count is read again here rather than trusted from MoveNext, so a cursor
					// clamped to Count at the end, or an array that shrank since the last
					// MoveNext, leads to the throw instead of an out-of-range read.
					if (num < m_list.Count())
					{
						// Compares m_ptr with m_cptr to pick an access path; in this class both
						// paths read element num through the indexer.
						if (arrayOnLight.m_ptr == arrayOnLight.m_cptr)
						{
							return arrayOnLight[num];
						}
						return arrayOnLight[num];
					}
				}
				// Reached before the first MoveNext, after Reset, on an empty array, or once
				// MoveNext has returned false and parked the cursor at Count.
				throw new InvalidOperationException();
			}
		}

		/// <summary>
		/// Marshals the bool return as a single byte when the method is reached through interop.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			// Example with Count 3: calls move the cursor from -1 to 0, 1 and 2, each returning
			// true, then to 3, returning false; one more call computes 4, which is clamped back to
			// 3.
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			// Clamping fires only when the cursor was already at Count, or past it because the
			// array shrank, so m_index stays within -1 to Count however often MoveNext is called
			// after the end.
			if (num2 > num)
			{
				m_index = num;
			}
			// True only when the new cursor is a valid index below Count; on an empty array the
			// first call moves the cursor to 0 and returns false.
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		/// <summary>
		/// Puts the cursor back before the first element, so the next MoveNext starts again at
		/// index 0.
		/// </summary>
		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Walks an ArrayOnBrepTrimPoint with the cursor rules of LightArrayEnumerator, from -1 up to a
	/// clamp at Count.
	/// </summary>
	internal class TrimPointArrayEnumerator : IEnumerator
	{
		public ArrayOnBrepTrimPoint m_list;

		public int m_index;

		public TrimPointArrayEnumerator(ArrayOnBrepTrimPoint list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOnBrepTrimPoint arrayOnBrepTrimPoint = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// Both outcomes of the m_ptr and m_cptr comparison read element num
						// through the indexer.
						if (arrayOnBrepTrimPoint.m_ptr == arrayOnBrepTrimPoint.m_cptr)
						{
							return arrayOnBrepTrimPoint[num];
						}
						return arrayOnBrepTrimPoint[num];
					}
				}
				// Thrown for a cursor of -1 or one at or beyond the current Count.
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOn2dPoint; unlike the two enumerators above, Current here chooses between
	/// two different accessors.
	/// </summary>
	internal class Point2dArrayEnumerator : IEnumerator
	{
		public ArrayOn2dPoint m_list;

		public int m_index;

		public Point2dArrayEnumerator(ArrayOn2dPoint list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOn2dPoint arrayOn2dPoint = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// When m_ptr equals m_cptr the element comes from the indexer, otherwise
						// from get_iDefault(num); either way num has already been checked against
						// Count.
						if (arrayOn2dPoint.m_ptr == arrayOn2dPoint.m_cptr)
						{
							return arrayOn2dPoint[num];
						}
						return arrayOn2dPoint.get_iDefault(num);
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			// After the end, repeated calls keep the cursor at Count, so a later Current still
			// throws.
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOn2dVector with the two-accessor Current used for ArrayOn2dPoint.
	/// </summary>
	internal class Vector2dArrayEnumerator : IEnumerator
	{
		public ArrayOn2dVector m_list;

		public int m_index;

		public Vector2dArrayEnumerator(ArrayOn2dVector list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOn2dVector arrayOn2dVector = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// Matching m_ptr and m_cptr selects the indexer; any other pair selects
						// get_iDefault.
						if (arrayOn2dVector.m_ptr == arrayOn2dVector.m_cptr)
						{
							return arrayOn2dVector[num];
						}
						return arrayOn2dVector.get_iDefault(num);
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOn2fPoint; cursor handling matches the other enumerators.
	/// </summary>
	internal class Point2fArrayEnumerator : IEnumerator
	{
		public ArrayOn2fPoint m_list;

		public int m_index;

		public Point2fArrayEnumerator(ArrayOn2fPoint list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOn2fPoint arrayOn2fPoint = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// The m_ptr and m_cptr test decides between the indexer and get_iDefault
						// for element num.
						if (arrayOn2fPoint.m_ptr == arrayOn2fPoint.m_cptr)
						{
							return arrayOn2fPoint[num];
						}
						return arrayOn2fPoint.get_iDefault(num);
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOn2fVector, using the indexer or get_iDefault in Current.
	/// </summary>
	internal class Vector2fArrayEnumerator : IEnumerator
	{
		public ArrayOn2fVector m_list;

		public int m_index;

		public Vector2fArrayEnumerator(ArrayOn2fVector list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOn2fVector arrayOn2fVector = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// Indexer when m_ptr equals m_cptr, get_iDefault(num) otherwise.
						if (arrayOn2fVector.m_ptr == arrayOn2fVector.m_cptr)
						{
							return arrayOn2fVector[num];
						}
						return arrayOn2fVector.get_iDefault(num);
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOn3dPoint; the cursor runs from -1 and stops at Count.
	/// </summary>
	internal class Point3dArrayEnumerator : IEnumerator
	{
		public ArrayOn3dPoint m_list;

		public int m_index;

		public Point3dArrayEnumerator(ArrayOn3dPoint list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOn3dPoint arrayOn3dPoint = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// Chooses the indexer or get_iDefault by comparing m_ptr with m_cptr.
						if (arrayOn3dPoint.m_ptr == arrayOn3dPoint.m_cptr)
						{
							return arrayOn3dPoint[num];
						}
						return arrayOn3dPoint.get_iDefault(num);
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOn3dVector with the same bounds checks in Current and clamping in
	/// MoveNext.
	/// </summary>
	internal class Vector3dArrayEnumerator : IEnumerator
	{
		public ArrayOn3dVector m_list;

		public int m_index;

		public Vector3dArrayEnumerator(ArrayOn3dVector list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOn3dVector arrayOn3dVector = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// get_iDefault is used whenever m_ptr and m_cptr differ; otherwise the
						// indexer.
						if (arrayOn3dVector.m_ptr == arrayOn3dVector.m_cptr)
						{
							return arrayOn3dVector[num];
						}
						return arrayOn3dVector.get_iDefault(num);
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOn3fPoint; Current throws until the first successful MoveNext.
	/// </summary>
	internal class Point3fArrayEnumerator : IEnumerator
	{
		public ArrayOn3fPoint m_list;

		public int m_index;

		public Point3fArrayEnumerator(ArrayOn3fPoint list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOn3fPoint arrayOn3fPoint = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// Picks the indexer when m_ptr equals m_cptr, else get_iDefault(num).
						if (arrayOn3fPoint.m_ptr == arrayOn3fPoint.m_cptr)
						{
							return arrayOn3fPoint[num];
						}
						return arrayOn3fPoint.get_iDefault(num);
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOn3fVector with the indexer or get_iDefault access in Current.
	/// </summary>
	internal class Vector3fArrayEnumerator : IEnumerator
	{
		public ArrayOn3fVector m_list;

		public int m_index;

		public Vector3fArrayEnumerator(ArrayOn3fVector list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOn3fVector arrayOn3fVector = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// The pointer comparison only selects the accessor; the range check on num
						// has already passed.
						if (arrayOn3fVector.m_ptr == arrayOn3fVector.m_cptr)
						{
							return arrayOn3fVector[num];
						}
						return arrayOn3fVector.get_iDefault(num);
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOn4dPoint; Reset rewinds the cursor to -1.
	/// </summary>
	internal class Point4dArrayEnumerator : IEnumerator
	{
		public ArrayOn4dPoint m_list;

		public int m_index;

		public Point4dArrayEnumerator(ArrayOn4dPoint list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOn4dPoint arrayOn4dPoint = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// Indexer when m_ptr equals m_cptr, otherwise get_iDefault for the same
						// index.
						if (arrayOn4dPoint.m_ptr == arrayOn4dPoint.m_cptr)
						{
							return arrayOn4dPoint[num];
						}
						return arrayOn4dPoint.get_iDefault(num);
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOn4fPoint; MoveNext clamps the cursor at Count.
	/// </summary>
	internal class Point4fArrayEnumerator : IEnumerator
	{
		public ArrayOn4fPoint m_list;

		public int m_index;

		public Point4fArrayEnumerator(ArrayOn4fPoint list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOn4fPoint arrayOn4fPoint = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// Same accessor choice as the other point arrays: the indexer on a pointer
						// match, get_iDefault otherwise.
						if (arrayOn4fPoint.m_ptr == arrayOn4fPoint.m_cptr)
						{
							return arrayOn4fPoint[num];
						}
						return arrayOn4fPoint.get_iDefault(num);
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOnColor, reading elements through the indexer or get_iDefault.
	/// </summary>
	internal class ColorArrayEnumerator : IEnumerator
	{
		public ArrayOnColor m_list;

		public int m_index;

		public ColorArrayEnumerator(ArrayOnColor list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOnColor arrayOnColor = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// m_ptr equal to m_cptr selects the indexer; a mismatch selects
						// get_iDefault(num).
						if (arrayOnColor.m_ptr == arrayOnColor.m_cptr)
						{
							return arrayOnColor[num];
						}
						return arrayOnColor.get_iDefault(num);
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOnXform; Current compares m_ptr with ConstPointer rather than with
	/// m_cptr.
	/// </summary>
	internal class TransformArrayEnumerator : IEnumerator
	{
		public ArrayOnXform m_list;

		public int m_index;

		public TransformArrayEnumerator(ArrayOnXform list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOnXform arrayOnXform = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// A match with ConstPointer reads through the indexer; any other value
						// goes through get_iDefault(num).
						if (arrayOnXform.m_ptr == arrayOnXform.ConstPointer)
						{
							return arrayOnXform[num];
						}
						return arrayOnXform.get_iDefault(num);
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOnInterval, also testing m_ptr against ConstPointer in Current.
	/// </summary>
	internal class IntervalArrayEnumerator : IEnumerator
	{
		public ArrayOnInterval m_list;

		public int m_index;

		public IntervalArrayEnumerator(ArrayOnInterval list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOnInterval arrayOnInterval = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// Indexer when m_ptr equals ConstPointer, get_iDefault otherwise.
						if (arrayOnInterval.m_ptr == arrayOnInterval.ConstPointer)
						{
							return arrayOnInterval[num];
						}
						return arrayOnInterval.get_iDefault(num);
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOnClippingPlane; Current reads through the indexer only.
	/// </summary>
	internal class ClippingPlaneArrayEnumerator : IEnumerator
	{
		public ArrayOnClippingPlane m_list;

		public int m_index;

		public ClippingPlaneArrayEnumerator(ArrayOnClippingPlane list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOnClippingPlane arrayOnClippingPlane = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// The m_ptr and m_cptr test leads to the indexer on either side.
						if (arrayOnClippingPlane.m_ptr == arrayOnClippingPlane.m_cptr)
						{
							return arrayOnClippingPlane[num];
						}
						return arrayOnClippingPlane[num];
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOnObjRef, with indexer-only access in Current.
	/// </summary>
	internal class ObjRefArrayEnumerator : IEnumerator
	{
		public ArrayOnObjRef m_list;

		public int m_index;

		public ObjRefArrayEnumerator(ArrayOnObjRef list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOnObjRef arrayOnObjRef = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// Both branches return element num from the indexer.
						if (arrayOnObjRef.m_ptr == arrayOnObjRef.m_cptr)
						{
							return arrayOnObjRef[num];
						}
						return arrayOnObjRef[num];
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOnClippingPlaneInfo; the cursor is bounded by Count on each call.
	/// </summary>
	internal class ClippingPlaneInfoArrayEnumerator : IEnumerator
	{
		public ArrayOnClippingPlaneInfo m_list;

		public int m_index;

		public ClippingPlaneInfoArrayEnumerator(ArrayOnClippingPlaneInfo list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOnClippingPlaneInfo arrayOnClippingPlaneInfo = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// Element num comes from the indexer whichever way the pointer test goes.
						if (arrayOnClippingPlaneInfo.m_ptr == arrayOnClippingPlaneInfo.m_cptr)
						{
							return arrayOnClippingPlaneInfo[num];
						}
						return arrayOnClippingPlaneInfo[num];
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOnLine with the indexer or get_iDefault access.
	/// </summary>
	internal class LineArrayEnumerator : IEnumerator
	{
		public ArrayOnLine m_list;

		public int m_index;

		public LineArrayEnumerator(ArrayOnLine list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOnLine arrayOnLine = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// m_ptr matching m_cptr picks the indexer; otherwise get_iDefault(num).
						if (arrayOnLine.m_ptr == arrayOnLine.m_cptr)
						{
							return arrayOnLine[num];
						}
						return arrayOnLine.get_iDefault(num);
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOnLinetypeSegment; Current tests ConstPointer but reads through the
	/// indexer either way.
	/// </summary>
	internal class LinetypeSegmentArrayEnumerator : IEnumerator
	{
		public ArrayOnLinetypeSegment m_list;

		public int m_index;

		public LinetypeSegmentArrayEnumerator(ArrayOnLinetypeSegment list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOnLinetypeSegment arrayOnLinetypeSegment = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// Both outcomes of the ConstPointer comparison use the indexer.
						if (arrayOnLinetypeSegment.m_ptr == arrayOnLinetypeSegment.ConstPointer)
						{
							return arrayOnLinetypeSegment[num];
						}
						return arrayOnLinetypeSegment[num];
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOnPlaneEquation, comparing m_ptr with ConstPointer in Current.
	/// </summary>
	internal class PlaneEquationArrayEnumerator : IEnumerator
	{
		public ArrayOnPlaneEquation m_list;

		public int m_index;

		public PlaneEquationArrayEnumerator(ArrayOnPlaneEquation list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOnPlaneEquation arrayOnPlaneEquation = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// Indexer on a ConstPointer match, get_iDefault(num) otherwise.
						if (arrayOnPlaneEquation.m_ptr == arrayOnPlaneEquation.ConstPointer)
						{
							return arrayOnPlaneEquation[num];
						}
						return arrayOnPlaneEquation.get_iDefault(num);
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOnX_EVENT with indexer-only access in Current.
	/// </summary>
	internal class EventArrayEnumerator : IEnumerator
	{
		public ArrayOnX_EVENT m_list;

		public int m_index;

		public EventArrayEnumerator(ArrayOnX_EVENT list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOnX_EVENT arrayOnX_EVENT = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// Either side of the m_ptr and m_cptr test returns the indexer's element.
						if (arrayOnX_EVENT.m_ptr == arrayOnX_EVENT.m_cptr)
						{
							return arrayOnX_EVENT[num];
						}
						return arrayOnX_EVENT[num];
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOnMappingChannel; Current reads through the indexer.
	/// </summary>
	internal class MappingChannelArrayEnumerator : IEnumerator
	{
		public ArrayOnMappingChannel m_list;

		public int m_index;

		public MappingChannelArrayEnumerator(ArrayOnMappingChannel list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOnMappingChannel arrayOnMappingChannel = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// Both branches use the indexer for element num.
						if (arrayOnMappingChannel.m_ptr == arrayOnMappingChannel.m_cptr)
						{
							return arrayOnMappingChannel[num];
						}
						return arrayOnMappingChannel[num];
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOnMaterialRef with the shared cursor and bounds rules.
	/// </summary>
	internal class MaterialRefArrayEnumerator : IEnumerator
	{
		public ArrayOnMaterialRef m_list;

		public int m_index;

		public MaterialRefArrayEnumerator(ArrayOnMaterialRef list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOnMaterialRef arrayOnMaterialRef = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// The indexer supplies element num on both sides of the comparison.
						if (arrayOnMaterialRef.m_ptr == arrayOnMaterialRef.m_cptr)
						{
							return arrayOnMaterialRef[num];
						}
						return arrayOnMaterialRef[num];
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOnMappingRef; Current throws outside 0 to Count-1.
	/// </summary>
	internal class MappingRefArrayEnumerator : IEnumerator
	{
		public ArrayOnMappingRef m_list;

		public int m_index;

		public MappingRefArrayEnumerator(ArrayOnMappingRef list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOnMappingRef arrayOnMappingRef = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// Both branches read element num through the indexer.
						if (arrayOnMappingRef.m_ptr == arrayOnMappingRef.m_cptr)
						{
							return arrayOnMappingRef[num];
						}
						return arrayOnMappingRef[num];
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Enumerates an ArrayOnMeshTopologyVertex with indexer-only access.
	/// </summary>
	internal class MeshTopologyVertexArrayEnumerator : IEnumerator
	{
		public ArrayOnMeshTopologyVertex m_list;

		public int m_index;

		public MeshTopologyVertexArrayEnumerator(ArrayOnMeshTopologyVertex list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index)
				{
					ArrayOnMeshTopologyVertex arrayOnMeshTopologyVertex = m_list;
					int num = m_index;
					if (num < m_list.Count())
					{
						// The indexer is used whether or not m_ptr equals m_cptr.
						if (arrayOnMeshTopologyVertex.m_ptr == arrayOnMeshTopologyVertex.m_cptr)
						{
							return arrayOnMeshTopologyVertex[num];
						}
						return arrayOnMeshTopologyVertex[num];
					}
				}
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			int num2 = m_index + 1;
			m_index = num2;
			if (num2 > num)
			{
				m_index = num;
			}
			// False once the cursor reaches Count, which is where it stays on later calls.
			return 0 != ((m_index >= num) ? 0 : 1);
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}
}
