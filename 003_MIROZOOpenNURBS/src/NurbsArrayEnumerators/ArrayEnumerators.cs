/*
 * Walks each of thirteen array wrappers by index for the non-generic IEnumerator protocol. Every
 * enumerator holds its list and a cursor that starts at -1. MoveNext advances the cursor, reading
 * Count afresh on each call; Current checks the cursor against the current Count before indexing;
 * Reset puts the cursor back to -1. The mesh-face and mesh-topology-face walks choose between the
 * list's indexer and get_iDefault by comparing its two pointers.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using MIROZO.OpenNURBS;

namespace NurbsArrayEnumerators
{
	/// <summary>
	/// The walks of the remaining arrays, by the rules of LightArrayEnumerator; over a read-only
	/// array of values, Current gives the read-only element (get_iDefault).
	/// </summary>
	internal class ArrayOn3dmConstructionPlaneEnumerator : IEnumerator
	{
		public ArrayOn3dmConstructionPlane m_list;
		/// <summary>
		/// -1 means before the first element, 0..Count-1 is an element, and Count means past the
		/// end; MoveNext never moves the cursor beyond Count.
		/// </summary>
		public int m_index;

		public ArrayOn3dmConstructionPlaneEnumerator(ArrayOn3dmConstructionPlane list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				// The -1 test rejects a Current read before the first MoveNext. The Count test
				// rejects a read after the end, or after the list has shrunk below the cursor.
				if (-1 != m_index && m_index < m_list.Count())
					return m_list[m_index];
				throw new InvalidOperationException();
			}
		}

		/// <summary>
		/// The bool result is marked to marshal as one byte.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			// Count is read on every step, so a list that grows or shrinks between calls changes
			// where the walk stops.
			int num = m_list.Count();
			// With Count 2, successive calls give 0 (true), 1 (true) and 2 (false). A further call
			// makes 3, which is clamped back to 2, so the cursor rests at Count and keeps
			// returning false.
			if (++m_index > num)
				m_index = num;
			return m_index < num;
		}

		public virtual void Reset()
		{
			// After Reset, the next MoveNext starts again at element 0.
			m_index = -1;
		}
	}

	/// <summary>
	/// Hatch lines, walked by the same cursor rules as construction planes.
	/// </summary>
	internal class ArrayOnHatchLineEnumerator : IEnumerator
	{
		public ArrayOnHatchLine m_list;
		public int m_index;

		public ArrayOnHatchLineEnumerator(ArrayOnHatchLine list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index && m_index < m_list.Count())
					return m_list[m_index];
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			if (++m_index > num)
				m_index = num;
			return m_index < num;
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Mesh faces: unlike most walks here, what Current returns depends on the list's two pointers.
	/// </summary>
	internal class ArrayOnMeshFaceEnumerator : IEnumerator
	{
		public ArrayOnMeshFace m_list;
		public int m_index;

		public ArrayOnMeshFaceEnumerator(ArrayOnMeshFace list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				// Equal m_ptr and m_cptr select the indexer, and different ones select
				// get_iDefault. The cast to object gives both branches of the conditional one
				// type.
				if (-1 != m_index && m_index < m_list.Count())
					return (m_list.m_ptr == m_list.m_cptr) ? m_list[m_index] : (object)m_list.get_iDefault(m_index);
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			// With an empty list, the first call sets the cursor to 0 and returns false, and
			// Current then throws.
			int num = m_list.Count();
			if (++m_index > num)
				m_index = num;
			return m_index < num;
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Mesh parts, walked through the indexer alone.
	/// </summary>
	internal class ArrayOnMeshPartEnumerator : IEnumerator
	{
		public ArrayOnMeshPart m_list;
		public int m_index;

		public ArrayOnMeshPartEnumerator(ArrayOnMeshPart list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index && m_index < m_list.Count())
					return m_list[m_index];
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			if (++m_index > num)
				m_index = num;
			return m_index < num;
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Mesh topology edges, walked through the indexer alone.
	/// </summary>
	internal class ArrayOnMeshTopologyEdgeEnumerator : IEnumerator
	{
		public ArrayOnMeshTopologyEdge m_list;
		public int m_index;

		public ArrayOnMeshTopologyEdgeEnumerator(ArrayOnMeshTopologyEdge list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index && m_index < m_list.Count())
					return m_list[m_index];
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			if (++m_index > num)
				m_index = num;
			return m_index < num;
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Mesh topology faces: a second walk whose Current depends on the list's pointers.
	/// </summary>
	internal class ArrayOnMeshTopologyFaceEnumerator : IEnumerator
	{
		public ArrayOnMeshTopologyFace m_list;
		public int m_index;

		public ArrayOnMeshTopologyFaceEnumerator(ArrayOnMeshTopologyFace list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				// The same pointer test as the mesh-face walk applies: equal pointers use the
				// indexer, otherwise get_iDefault.
				if (-1 != m_index && m_index < m_list.Count())
					return (m_list.m_ptr == m_list.m_cptr) ? m_list[m_index] : (object)m_list.get_iDefault(m_index);
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			if (++m_index > num)
				m_index = num;
			return m_index < num;
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Surface curvatures, walked through the indexer alone.
	/// </summary>
	internal class ArrayOnSurfaceCurvatureEnumerator : IEnumerator
	{
		public ArrayOnSurfaceCurvature m_list;
		public int m_index;

		public ArrayOnSurfaceCurvatureEnumerator(ArrayOnSurfaceCurvature list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index && m_index < m_list.Count())
					return m_list[m_index];
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			if (++m_index > num)
				m_index = num;
			return m_index < num;
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Texture coordinates, walked through the indexer alone.
	/// </summary>
	internal class ArrayOnTextureCoordinatesEnumerator : IEnumerator
	{
		public ArrayOnTextureCoordinates m_list;
		public int m_index;

		public ArrayOnTextureCoordinatesEnumerator(ArrayOnTextureCoordinates list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index && m_index < m_list.Count())
					return m_list[m_index];
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			if (++m_index > num)
				m_index = num;
			return m_index < num;
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Plug-in references, walked through the indexer alone.
	/// </summary>
	internal class ArrayOnPlugInRefEnumerator : IEnumerator
	{
		public ArrayOnPlugInRef m_list;
		public int m_index;

		public ArrayOnPlugInRefEnumerator(ArrayOnPlugInRef list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index && m_index < m_list.Count())
					return m_list[m_index];
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			if (++m_index > num)
				m_index = num;
			return m_index < num;
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Brep edges: the first of four brep walks, all using the indexer alone.
	/// </summary>
	internal class OnBrepEdgeArrayEnumerator : IEnumerator
	{
		public OnBrepEdgeArray m_list;
		public int m_index;

		public OnBrepEdgeArrayEnumerator(OnBrepEdgeArray list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index && m_index < m_list.Count())
					return m_list[m_index];
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			if (++m_index > num)
				m_index = num;
			return m_index < num;
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Brep loops, with the same cursor and bounds rules.
	/// </summary>
	internal class OnBrepLoopArrayEnumerator : IEnumerator
	{
		public OnBrepLoopArray m_list;
		public int m_index;

		public OnBrepLoopArrayEnumerator(OnBrepLoopArray list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index && m_index < m_list.Count())
					return m_list[m_index];
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			if (++m_index > num)
				m_index = num;
			return m_index < num;
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Brep trims, with the same cursor and bounds rules.
	/// </summary>
	internal class OnBrepTrimArrayEnumerator : IEnumerator
	{
		public OnBrepTrimArray m_list;
		public int m_index;

		public OnBrepTrimArrayEnumerator(OnBrepTrimArray list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index && m_index < m_list.Count())
					return m_list[m_index];
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			if (++m_index > num)
				m_index = num;
			return m_index < num;
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}

	/// <summary>
	/// Brep vertices, the last walk, with the same cursor and bounds rules.
	/// </summary>
	internal class OnBrepVertexArrayEnumerator : IEnumerator
	{
		public OnBrepVertexArray m_list;
		public int m_index;

		public OnBrepVertexArrayEnumerator(OnBrepVertexArray list)
		{
			m_list = list;
			m_index = -1;
		}

		public virtual unsafe object Current
		{
			get
			{
				if (-1 != m_index && m_index < m_list.Count())
					return m_list[m_index];
				throw new InvalidOperationException();
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		public virtual bool MoveNext()
		{
			int num = m_list.Count();
			if (++m_index > num)
				m_index = num;
			// The result is false once the cursor reaches Count, including every later call.
			return m_index < num;
		}

		public virtual void Reset()
		{
			m_index = -1;
		}
	}
}
