/*
 * Six enumerators walk native-backed arrays of brep faces, face sides, regions, curves, model
 * objects and surfaces, and each one repeats the same logic for its own array type. Each keeps the
 * array and a cursor that starts at -1. MoveNext advances the cursor and clamps it to Count().
 * Current returns the element at the cursor only while the cursor lies in [0, Count()), and throws
 * InvalidOperationException otherwise. Count() is read again on every call, so nothing is
 * snapshotted: if the array shrinks during a walk, Current throws rather than reading past the new
 * end.
 */
namespace NurbsArrayEnumerators
{
	/// <summary>
	/// The five classes below repeat this one member for member, so a change to the cursor rules
	/// here has to be made in each of them as well.
	/// </summary>
	internal class BrepFaceArrayEnumerator : System.Collections.IEnumerator
	{
		public MIROZO.OpenNURBS.OnBrepFaceArray m_list;
		/// <summary>
		/// The cursor is -1 before the first MoveNext and equals Count() once the walk is over;
		/// otherwise it holds the index of the current element.
		/// </summary>
		public int m_index;
		public BrepFaceArrayEnumerator(MIROZO.OpenNURBS.OnBrepFaceArray list)
		{
			m_list = list;
			m_index = -1;
		}
		public virtual unsafe object Current
		{
			get
			{
				// Reading Current before any MoveNext finds the cursor at -1 and falls through to
				// the InvalidOperationException below.
				if (m_index != -1)
				{
					MIROZO.OpenNURBS.OnBrepFaceArray list;
					int index = m_index;
					// After the walk ends the cursor equals Count(), so this test fails and
					// Current throws past the end as well.
					if (index < m_list.Count())
					{
						list = m_list;
						if ((nint)list.m_ptr == (nint)list.m_cptr)
						{
							return list[index];
						}
						return list[index];
					}
				}
				throw new System.InvalidOperationException();
			}
		}
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			// Example with Count() == 2: calls move the cursor to 0 and then 1 and return true,
			// then to 2 and return false. A further call computes 3, clamps it back to 2 and still
			// returns false, so the cursor never runs beyond the count.
			int count = m_list.Count();
			int next = m_index + 1;
			m_index = next;
			if (next > count)
			{
				m_index = count;
			}
			return m_index < count;
		}
		/// <summary>
		/// Only the cursor is reset and the list reference is kept, so the next walk sees the array
		/// as it is at that moment.
		/// </summary>
		public virtual void Reset()
		{
			m_index = -1;
		}
	}
	internal class BrepFaceSideArrayEnumerator : System.Collections.IEnumerator
	{
		public MIROZO.OpenNURBS.OnBrepFaceSideArray m_list;
		public int m_index;
		public BrepFaceSideArrayEnumerator(MIROZO.OpenNURBS.OnBrepFaceSideArray list)
		{
			m_list = list;
			m_index = -1;
		}
		public virtual unsafe object Current
		{
			get
			{
				if (m_index != -1)
				{
					MIROZO.OpenNURBS.OnBrepFaceSideArray list;
					int index = m_index;
					if (index < m_list.Count())
					{
						list = m_list;
						if ((nint)list.m_ptr == (nint)list.m_cptr)
						{
							return list[index];
						}
						return list[index];
					}
				}
				throw new System.InvalidOperationException();
			}
		}
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			// Same clamp as the face enumerator: the cursor stops at Count() however many extra
			// calls are made.
			int count = m_list.Count();
			int next = m_index + 1;
			m_index = next;
			if (next > count)
			{
				m_index = count;
			}
			return m_index < count;
		}
		public virtual void Reset()
		{
			m_index = -1;
		}
	}
	internal class BrepRegionArrayEnumerator : System.Collections.IEnumerator
	{
		public MIROZO.OpenNURBS.OnBrepRegionArray m_list;
		public int m_index;
		public BrepRegionArrayEnumerator(MIROZO.OpenNURBS.OnBrepRegionArray list)
		{
			m_list = list;
			m_index = -1;
		}
		public virtual unsafe object Current
		{
			get
			{
				if (m_index != -1)
				{
					MIROZO.OpenNURBS.OnBrepRegionArray list;
					int index = m_index;
					if (index < m_list.Count())
					{
						list = m_list;
						if ((nint)list.m_ptr == (nint)list.m_cptr)
						{
							return list[index];
						}
						return list[index];
					}
				}
				throw new System.InvalidOperationException();
			}
		}
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			// Same clamp to Count(), with the count read from the region array on each call.
			int count = m_list.Count();
			int next = m_index + 1;
			m_index = next;
			if (next > count)
			{
				m_index = count;
			}
			return m_index < count;
		}
		public virtual void Reset()
		{
			m_index = -1;
		}
	}
	internal class CurveArrayEnumerator : System.Collections.IEnumerator
	{
		public MIROZO.OpenNURBS.OnCurveArray m_list;
		public int m_index;
		public CurveArrayEnumerator(MIROZO.OpenNURBS.OnCurveArray list)
		{
			m_list = list;
			m_index = -1;
		}
		public virtual unsafe object Current
		{
			get
			{
				if (m_index != -1)
				{
					MIROZO.OpenNURBS.OnCurveArray list;
					int index = m_index;
					if (index < m_list.Count())
					{
						list = m_list;
						if ((nint)list.m_ptr == (nint)list.m_cptr)
						{
							return list[index];
						}
						return list[index];
					}
				}
				throw new System.InvalidOperationException();
			}
		}
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int count = m_list.Count();
			int next = m_index + 1;
			m_index = next;
			if (next > count)
			{
				m_index = count;
			}
			return m_index < count;
		}
		public virtual void Reset()
		{
			m_index = -1;
		}
	}
	/// <summary>
	/// Walks ArrayOnXModel_Object with the same -1 start, clamped MoveNext and range-checked
	/// Current as the face enumerator.
	/// </summary>
	internal class XModelObjectArrayEnumerator : System.Collections.IEnumerator
	{
		public MIROZO.OpenNURBS.ArrayOnXModel_Object m_list;
		public int m_index;
		public XModelObjectArrayEnumerator(MIROZO.OpenNURBS.ArrayOnXModel_Object list)
		{
			m_list = list;
			m_index = -1;
		}
		public virtual unsafe object Current
		{
			get
			{
				if (m_index != -1)
				{
					MIROZO.OpenNURBS.ArrayOnXModel_Object list;
					int index = m_index;
					if (index < m_list.Count())
					{
						list = m_list;
						if ((nint)list.m_ptr == (nint)list.m_cptr)
						{
							return list[index];
						}
						return list[index];
					}
				}
				throw new System.InvalidOperationException();
			}
		}
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int count = m_list.Count();
			int next = m_index + 1;
			m_index = next;
			if (next > count)
			{
				m_index = count;
			}
			return m_index < count;
		}
		public virtual void Reset()
		{
			m_index = -1;
		}
	}
	/// <summary>
	/// Surface arrays get the same cursor rules; an empty array makes the first MoveNext return
	/// false and leaves the cursor at 0.
	/// </summary>
	internal class SurfaceArrayEnumerator : System.Collections.IEnumerator
	{
		public MIROZO.OpenNURBS.OnSurfaceArray m_list;
		public int m_index;
		public SurfaceArrayEnumerator(MIROZO.OpenNURBS.OnSurfaceArray list)
		{
			m_list = list;
			m_index = -1;
		}
		public virtual unsafe object Current
		{
			get
			{
				if (m_index != -1)
				{
					MIROZO.OpenNURBS.OnSurfaceArray list;
					int index = m_index;
					if (index < m_list.Count())
					{
						list = m_list;
						if ((nint)list.m_ptr == (nint)list.m_cptr)
						{
							return list[index];
						}
						return list[index];
					}
				}
				throw new System.InvalidOperationException();
			}
		}
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int count = m_list.Count();
			int next = m_index + 1;
			m_index = next;
			if (next > count)
			{
				m_index = count;
			}
			return m_index < count;
		}
		public virtual void Reset()
		{
			m_index = -1;
		}
	}
}
