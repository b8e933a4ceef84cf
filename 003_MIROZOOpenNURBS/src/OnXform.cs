using System;
using System.Runtime.InteropServices;
using SysGeo = System.Drawing;
using MIROZO.OpenNURBS;

namespace MIROZO.OpenNURBS
{
	/// <summary>
	/// General transformation class implemented as a 4x4 real matrix.
	/// </summary>
	public class OnXform : IOnXform, IDisposable
	{
		// platform independent private implementation with platform specific pointer
		internal unsafe ON_Xform * m_ptr;
		// const alias to allow sharing between this and OpenNURBS.NET constant objects
		internal unsafe ON_Xform * m_cptr;
		// keep reference from constant objects to container
		internal object m_pOwnerObject = null;
		// True if the destructor should delete m_ptr
		internal bool m_bDoDelete;
		/// <summary>
		/// This builds the matrix from a point and three vectors in one native call. The arguments
		/// must be the concrete On3dPoint and On3dVector types.
		/// </summary>
		public unsafe OnXform(IOn3dPoint P, IOn3dVector X, IOn3dVector Y, IOn3dVector Z)
		{
			m_bDoDelete = true;
			ON_Xform* pRet;
			ON_3dPoint* pP = ((On3dPoint)P).constPointer;
			ON_3dVector* pX = ((On3dVector)X).m_cptr;
			ON_3dVector* pY = ((On3dVector)Y).m_cptr;
			ON_3dVector* pZ = ((On3dVector)Z).m_cptr;
			// 128 bytes holds the 16 doubles of the 4x4 matrix. The same size is used by every
			// constructor here.
			ON_Xform* pThis = (ON_Xform*)Module1.@new(128u);
			// DidCreate stays false only if the native constructor throws. In that case the
			// finally block frees the raw allocation so it does not leak. A null allocation is not
			// an error here: both pointers simply stay null.
			bool DidCreate = false;
			try
			{
				if (pThis != null)
				{
					pRet = Module1.ON_Xform_New(pThis, pP, pX, pY, pZ);
					DidCreate = true;
				}
				else
				{
					pRet = null;
					DidCreate = true;
				}
			}
			finally
			{
				// This runs only when the native constructor call threw. pThis was never handed to
				// a field in that case, so nothing else will free it.
				if (!DidCreate)
					Module1.delete(pThis);
			}
			// One native object serves as both the writable and the read-only alias. m_bDoDelete
			// was set above, so this instance frees it.
			m_ptr = pRet;
			m_cptr = pRet;
		}	//	OnXform(IOn3dPoint P, IOn3dVector X, IOn3dVector Y, IOn3dVector Z)
		/// <summary>
		/// Copies from a general matrix wrapper. The argument must be a concrete OnMatrix.
		/// </summary>
		public unsafe OnXform(IOnMatrix arg1)
		{
			m_bDoDelete = true;
			ON_Xform* pRet;
			ON_Matrix* pMat = ((OnMatrix)arg1).m_cptr;
			ON_Xform* pThis = (ON_Xform*)Module1.@new(128u);
			bool DidCreate = false;
			try
			{
				if (pThis != null)
				{
					pRet = Module1.ON_Xform_New(pThis, pMat);
					DidCreate = true;
				}
				else
				{
					pRet = null;
					DidCreate = true;
				}
			}
			finally
			{
				if (!DidCreate)
					Module1.delete(pThis);
			}
			m_ptr = pRet;
			m_cptr = pRet;
		}	//	OnXform(IOnMatrix arg1)
		/// <summary>
		/// Fills matrix with the diagonal matrix
		/// diag(d, d, d, 1.0).
		/// </summary>
		public unsafe OnXform(double d)
		{
			m_bDoDelete = true;
			ON_Xform* pRet;
			ON_Xform* pThis = (ON_Xform*)Module1.@new(128u);
			bool DidCreate = false;
			try
			{
				if (pThis != null)
				{
					pRet = Module1.ON_Xform_New(pThis, d);
					DidCreate = true;
				}
				else
				{
					pRet = null;
					DidCreate = true;
				}
			}
			finally
			{
				if (!DidCreate)
					Module1.delete(pThis);
			}
			m_ptr = pRet;
			m_cptr = pRet;
		}	//	OnXform(double d)
		/// <summary>
		/// Fills matrix with the diagonal matrix
		/// diag(d, d, d, 1.0).
		/// </summary>
		public unsafe OnXform(int d)
		{
			m_bDoDelete = true;
			ON_Xform* pRet;
			ON_Xform* pThis = (ON_Xform*)Module1.@new(128u);
			bool DidCreate = false;
			try
			{
				if (pThis != null)
				{
					pRet = Module1.ON_Xform_New(pThis, d);
					DidCreate = true;
				}
				else
				{
					pRet = null;
					DidCreate = true;
				}
			}
			finally
			{
				if (!DidCreate)
					Module1.delete(pThis);
			}
			m_ptr = pRet;
			m_cptr = pRet;
		}	//	OnXform(int d)
		/// <summary>
		/// The default constructor leaves the initial contents to the native default constructor.
		/// </summary>
		public unsafe OnXform()
		{
			m_bDoDelete = true;
			ON_Xform* pRet;
			ON_Xform* pThis = (ON_Xform*)Module1.@new(128u);
			bool DidCreate = false;
			try
			{
				if (pThis != null)
				{
					pRet = Module1.ON_Xform_New(pThis);
					DidCreate = true;
				}
				else
				{
					pRet = null;
					DidCreate = true;
				}
			}
			finally
			{
				if (!DidCreate)
					Module1.delete(pThis);
			}
			m_ptr = pRet;
			m_cptr = pRet;
		}	//	OnXform()
		/// <summary>
		/// This is a dummy parameter used to make sure the platform specific
		/// constructors have a different signature from those constructors generated
		/// by the bridge
		/// </summary>
		protected unsafe OnXform(ValueType s)
		{
			// Both pointers start null and m_bDoDelete keeps its default of false. The object
			// stays empty until SetNativePointers attaches native memory.
			m_ptr = null;
			m_cptr = null;
		}	//	OnXform(Value Type)

		/// <summary>
		/// This is a read-only alias. m_ptr stays null, so every setter and mutator throws
		/// ConstException. The owner reference keeps the containing object reachable while this
		/// wrapper is in use, and the native memory is never freed from here.
		/// </summary>
		internal unsafe OnXform(ON_Xform* ptr, object owner)
		{
			m_cptr = ptr;
			m_ptr = null;
			m_bDoDelete = false;
			m_pOwnerObject = owner;
		}	//	OnXform(ptr,owner)

		/// <summary>
		/// Writable wrapper around existing native memory. handleDelete decides whether disposing
		/// this instance frees that memory.
		/// </summary>
		internal unsafe OnXform(ON_Xform* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = null;
		}	//	OnXform(ptr,handleDelete)

		internal unsafe OnXform(ON_Xform* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = owner;
		}	//	OnXform(ptr,handleDelete,owner)

		/// <summary>
		/// The native object is kept and stays usable, but disposing this wrapper will no longer
		/// free it. Call this when another party takes over the memory.
		/// </summary>
		internal virtual void ReleaseOwnership()
		{
			m_bDoDelete = false;
		}	//	ReleaseOwnership()

		/// <summary>
		/// Both pointers are replaced as given, with no check and no freeing of the previous
		/// object. Keep m_bDoDelete consistent with the new pointers.
		/// </summary>
		internal unsafe void SetPointers(ON_Xform* cptr, ON_Xform* ptr)
		{
			m_cptr = cptr;
			m_ptr = ptr;
		}	//	SetPointers(cptr,ptr)

		protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
		{
			m_bDoDelete = on;
		}	//	SetDoDeleteFlag(on)

		[return: MarshalAs(UnmanagedType.U1)]
		protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
		{
			// setting the pointer is only allowed for default (empty) objects.
			if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
			{
				m_cptr = (ON_Xform*)ptr.ToPointer();
				// With bConstOnly the wrapper becomes read-only: m_ptr stays null, so writes throw
				// ConstException.
				if (!bConstOnly) m_ptr = (ON_Xform*)ptr.ToPointer();
				return true;
			}
			return false;
		}	//	SetNativePointers(IntPtr ptr, bool bConstOnly)

		protected void SetOwnerReference(object owner)
		{
			m_pOwnerObject = owner;
		}	//	SetOwnerReference(owner)

		/// <summary>Gets the alias of this instance in a platform independent way.</summary>
		public nint InternalPointer
		{
			get
			{
				unsafe
				{
					// This returns the read-only alias, so read-only wrappers also give a non-zero
					// pointer. After disposal it is IntPtr.Zero.
					IntPtr ptr = new IntPtr(m_cptr);
					return ptr;
				}
			}
		}	//	InternalPointer

		private unsafe void DestroyNative()
		{
			// Only m_ptr is ever freed, never m_cptr. A read-only alias therefore never deletes
			// memory it shares with its owner.
			ON_Xform* ptr = m_ptr;
			// The native object is freed only when this instance owns it, and not during shutdown.
			if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
				Module1.delete(ptr);
			// Clearing the flag and both pointers makes a second call a no-op instead of a double
			// delete. After this, readers see null pointers.
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
			// After an explicit dispose there is nothing left for finalization to do.
			GC.SuppressFinalize(this);
		}
		private unsafe void FinalizeNative()
		{
			// This is the finalization path. It follows the same ownership rules as DestroyNative
			// but does not touch GC state.
			ON_Xform* ptr = m_ptr;
			if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
				Module1.delete(ptr);
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
		}
		public static unsafe OnXform WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
		{
			// A zero pointer yields null rather than an empty wrapper.
			if (ptr == IntPtr.Zero)
				return null;
			// A const wrapper ignores doDelete and keeps the owner reference. It never frees the
			// memory, and the owner reference keeps the memory's owner alive.
			if (isConst)
				return new OnXform((ON_Xform*)ptr.ToPointer(), owner);
			// A non-const wrapper frees the memory on dispose only when doDelete is true.
			return new OnXform((ON_Xform*)ptr.ToPointer(), doDelete, owner);
		}	//	WrapNativePointer( ptr, isConst, doDelete, owner )
		public static unsafe OnXform WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
		{
			if (ptr == IntPtr.Zero)
				return null;
			// A const wrapper ignores doDelete and never frees the memory.
			if (isConst)
				return new OnXform((ON_Xform*)ptr.ToPointer(), null);
			return new OnXform((ON_Xform*)ptr.ToPointer(), doDelete, null);
		}	//	WrapNativePointer( ptr, isConst, doDelete )
		public unsafe double[,] matrix
		{
			get
			{
				int i, j, k;
				double[,] a = new double[4, 4];
				for (i = 0; i < 4; i++)
				{
					j = 0;
					// Rows are 32 bytes apart, four doubles of 8 bytes each, so row i starts at
					// byte i*32. For example, a[2,1] is read at byte 2*32 + 1*8 = 72.
					k = i << 5;	// equivalent to i*32
					do
					{
						// Reads go through m_cptr, so this getter also works on read-only wrappers
						// whose m_ptr is null.
						a[i, j] = *(double*)(((nint)m_cptr) + k);
						j++;
						k += 8;
					} while (j < 4);
				}
				return a;
			}
		}	//	matrix
		/// <summary>
		/// Gets the matrix coefficient in row index1 and column index2.
		/// </summary>
		[System.Runtime.CompilerServices.SpecialName]
		public unsafe double get_m_xform(int index1, int index2)
		{

			// Each index must be in 0..3. Anything else throws IndexOutOfRangeException rather
			// than reading outside the 16 doubles.
			if (index1 <= 3 && index1 >= 0)
			{
				if (index2 <= 3 && index2 >= 0)
				{
					// The byte offset is (row*4 + column)*8, reading the 16 doubles in row-major
					// order. For example, (1,3) gives (4+3)*8 = 56.
					return *(double*)(((nint)m_cptr) + (((index1 << 2) + index2) << 3));
				}
				throw new System.IndexOutOfRangeException();
			}
			throw new System.IndexOutOfRangeException();
		}	//	get_m_xform(index1,index2)

		/// <summary>
		/// Sets the matrix coefficient in row index1 and column index2.
		/// </summary>
		[System.Runtime.CompilerServices.SpecialName]
		public unsafe void set_m_xform(int index1, int index2, double arg)
		{
			ON_Xform* ptr = m_ptr;
			// Writes need the writable pointer. Read-only aliases have a null m_ptr and are
			// rejected here before the index is checked.
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "property_m_xform");
			}

			if (index1 <= 3 && index1 >= 0)
			{
				if (index2 <= 3 && index2 >= 0)
				{
					double *t = (double*)(((nint)ptr) + (((index1 << 2) + index2) << 3));
					*t = arg;
					return;
				}
				throw new System.IndexOutOfRangeException();
			}
			throw new System.IndexOutOfRangeException();
		}	//	set_m_xform(index1,index2,arg)

		public unsafe double this[int index1, int index2]
		{
			get
			{
				if (index1 <= 3 && index1 >= 0)
				{
					if (index2 <= 3 && index2 >= 0)
					{
						return *(double*)(((nint)m_cptr) + (((index1 << 2) + index2) << 3));
					}
				}
				throw new System.IndexOutOfRangeException();
			}
			set
			{
				ON_Xform* ptr = m_ptr;
				// Writes through the indexer use m_ptr, so read-only wrappers throw ConstException
				// here.
				if (!(0 != (nint)ptr))
				{
					throw new ConstException("OnXform", "property_default");
				}
				// Each index must be in 0..3. This check guards the raw pointer arithmetic below.
				if (index1 <= 3 && index1 >= 0)
				{
					if (index2 <= 3 && index2 >= 0)
					{
						double *t = (double*)(((nint)ptr) + (((index1 << 2) + index2) << 3));
						*t = value;
						return;
					}
				}
				throw new System.IndexOutOfRangeException();
			}
		}	//	this[index1,index2]

		//
		//	<summary>
		///Returns true if transformation matrix is OK</summary>
		//
		//	<returns>
		//If all of the following conditions are true, then true is returned:
		//  1) The matrix contains no NANS.
		//  2) The bottom row of the matrix is (0,0,0,1).
		//</returns>
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool IsValid()
		{
			// Reads use m_cptr, so query methods work on read-only wrappers too.
			bool ret = Module1.ON_Xform_IsValid(m_cptr);
			return ret;
		}	//	IsValid()

		//
		//	<summary>
		///Returns true if the transformation matrix is the identity
		///(to within zero_tolerance).</summary>
		//
		//	<param name="zero_tolerance">
		///If zero_tolerance == 0, then exact floating 
		///point equality is used. Otherwise, zero_tolerance
		///must be >= 0 and matrix coefficient comparisons
		///are done using this tolerance.</param>
		//
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool IsIdentity()
		{
			// A tolerance of 0 selects exact floating point equality.
			bool ret = Module1.ON_Xform_IsIdentity(m_cptr, 0);
			return ret;
		}
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool IsIdentity(double zero_tolerance)
		{
			bool ret = Module1.ON_Xform_IsIdentity(m_cptr, zero_tolerance);
			return ret;
		}	//	IsIdentity()

		//
		//	<summary>
		///Returns true if the transformation matrix is a pure translation
		///(to within zero_tolerance).</summary>
		//
		//	<param name="zero_tolerance">
		///If zero_tolerance == 0, then exact floating 
		///point equality is used. Otherwise, zero_tolerance
		///must be >= 0 and matrix coefficient comparisons
		///are done using this tolerance.</param>
		//
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool IsTranslation(double zero_tolerance)
		{
			bool ret = Module1.ON_Xform_IsTranslation(m_cptr, zero_tolerance);
			return ret;
		}	//	IsTranslation(zero_tolerance)

		//
		//	<summary>
		///Returns true if all entries of the transformation are zero.</summary>
		//
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool IsZero()
		{
			bool ret = Module1.ON_Xform_IsZero(m_cptr);
			return ret;
		}	//	IsZero()

		//
		//	<summary>
		///Returns
		///   0: not an affine transformation
		///   1: affine or perspective transformation, not a similarity transformation
		///   2: similarity transformation, not an isometry
		///   3: isometry transformation, not a rigid isometry
		///   4: rigid isometry
		///Using exact floating point equality test to determine type.</summary>
		//
		public unsafe int IsSimilarity()
		{
			int ret = Module1.ON_Xform_IsSimilarity(m_cptr);
			return ret;
		}	//	IsSimilarity()

		//
		//	<summary>
		///Transposes this matrix.</summary>
		//
		public unsafe void Transpose()
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "Transpose");
			}
			// Transposes in place. A read-only wrapper throws above before this call is reached.
			Module1.ON_Xform_Transpose(ptr);
		}	//	Transpose()

		//
		//	<summary>
		///Get matrix rank using Gaussian elimination with maximal pivoting.</summary>
		//
		public unsafe int Rank()
		{
			// The second argument is 0 here; no other value is passed to this call from this
			// wrapper.
			int ret = Module1.ON_Xform_Rank(m_cptr, 0);
			return ret;
		}	//	Rank()

		//
		//	<summary>
		///Get matrix determinant using Gaussian elimination with maximal pivoting.
		///Using exact floating point equality test for zero pivots.</summary>
		//
		public unsafe double Determinant()
		{
			// The second argument is 0 here; no other value is passed to this call from this
			// wrapper.
			double ret = Module1.ON_Xform_Determinant(m_cptr, 0);
			return ret;
		}	//	Determinant()

		//
		//	<summary>
		///Attempt to invert the transformation.
		///   In Rhino version 3.0 and earlier, no effort was made 
		///   to optimize speed and the determinant was used to check
		///   for invertibility.  Starting with Rhino version 4.0, 
		///   the following logic is used.
		///
		///  Uses Cramer's rule to solve the equation "this*xform_inv = identity"
		///  only if the bottom row of the matrix is (0,0,0,1) and the upper left 
		///  3x3 matrix is orthogonal or has form R*Z where R is orthogonal and
		///  Z is zero except on the diagonal.  Otherwise, Gaussian elimination
		///  with maximal pivoting and exact floating point equality checking of
		///  zero pivots is used to determine invertibility.
		///</summary>
		//
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Invert()
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "Invert");
			}
			// The matrix is inverted in place through the writable pointer. The returned flag
			// reports whether inversion succeeded.
			bool ret = Module1.ON_Xform_Invert(ptr, 0);
			return ret;
		}	//	Invert()

		//
		/// <summary>
		/// Gets the inverse/transpose of the linear part of this matrix</summary>
		//
		//	<param name="N_xform">
		/// Return value </param>
		public unsafe double GetSurfaceNormalXform(ref OnXform N_xform)
		{
			// The result is written through N_xform's writable pointer. A read-only wrapper passed
			// here has a null m_ptr at this point.
			ON_Xform* temp_N_xform = N_xform.m_ptr;

			double ret = (Module1.ON_Xform_GetSurfaceNormalXform(m_cptr, temp_N_xform));

			return (ret);
		}	//	GetSurfaceNormalXform(N_xform)

		//
		/// <summary>
		/// Get/compute positional and normal transformations.  If P is a point
		/// on the surface and N is the unit normal, then P*P_xform and N*N_xform
		/// are the new point and unit normal.</summary>
		//
		//	<param name="p_xform">
		/// Return value </param>
		//	<param name="n_xform">
		/// Return value </param>
		//	<returns>
		/// The square root of the determinant of the linear part of the transformation.
		/// This gives the ratio of new surface area/original surface area (provided
		/// the square root exists).
		/// This value is useful when computing surface curvature. </returns>
		public unsafe double GetMappingXforms(ref OnXform P_xform, ref OnXform N_xform)
		{
			// Both results are written through the writable pointers of the arguments. Read-only
			// wrappers have null m_ptr here.
			ON_Xform* temp_P_xform = P_xform.m_ptr;
			ON_Xform* temp_N_xform = N_xform.m_ptr;


			double ret = (Module1.ON_Xform_GetMappingXforms(m_cptr, temp_P_xform, temp_N_xform));

			return (ret);
		}	//	GetMappingXforms(P_xform,N_xform)

		//
		/// <summary>
		/// Applies the transformation to the homogeneous point (x, y, z, w)
		/// from the left.</summary>
		//
		//	<param name="x">
		/// x coordinate</param>
		//	<param name="y">
		/// y coordinate</param>
		//	<param name="z">
		/// z coordinate</param>
		//	<param name="w">
		/// w coordinate</param>
		//	<param name="ans">
		/// Receives the result</param>
		public unsafe void ActOnLeft(double x, double y, double z, double w, ref On4dPoint ans)
		{
			// The result goes into ans through its writable pointer.
			Module1.ON_Xform_ActOnLeft(m_cptr, x, y, z, w, Module1.ON_4dPoint_ActOnLeft(ans.m_ptr));
		}	//	ActOnLeft(x,y,z,w,ans)

		//
		/// <summary>
		/// Applies the transformation to the homogeneous point (x, y, z, w)
		/// from the right.</summary>
		//
		//	<param name="x">
		/// x coordinate</param>
		//	<param name="y">
		/// y coordinate</param>
		//	<param name="z">
		/// z coordinate</param>
		//	<param name="w">
		/// w coordinate</param>
		//	<param name="ans">
		/// Receives the result</param>
		public unsafe void ActOnRight(double x, double y, double z, double w, ref On4dPoint ans)
		{
			Module1.ON_Xform_ActOnRight(m_cptr, x, y, z, w, Module1.ON_4dPoint_ActOnLeft(ans.m_ptr));
		}	//	ActOnRight(x,y,z,w,ans)

		//
		//	<summary>
		///Set matrix to zero.</summary>
		//
		public unsafe void Zero()
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "Zero");
			}
			Module1.ON_Xform_Zero(ptr);
		}	//	Zero()

		//
		//	<summary>
		///Fills matrix with the diagonal matrix
		///diag(1.0, 1.0, 1.0, 1.0).</summary>
		//
		public unsafe void Identity()
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "Identity");
			}
			Module1.ON_Xform_Identity(ptr);
		}	//	Identity()

		//
		//	<summary>
		///Fills matrix with the diagonal matrix
		///diag(d, d, d, 1.0).</summary>
		//
		//	<param name="arg1">
		/// Diagonal value d</param>
		public unsafe void Diagonal(double arg1)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "Diagonal");
			}
			Module1.ON_Xform_Diagonal(ptr, arg1);
		}	//	Diagonal(d)

		//
		/// <summary>
		/// Initialize xform to scale transformation</summary>
		//
		//	<param name="plane">
		/// Parameter plane1 of Scale(plane , x_scale_factor, y_scale_factor, z_scale_factor)</param>
		//	<param name="x_scale_factor">
		/// Parameter x_scale_factor1 of Scale(plane , x_scale_factor, y_scale_factor, z_scale_factor)</param>
		//	<param name="y_scale_factor">
		/// Parameter y_scale_factor1 of Scale(plane , x_scale_factor, y_scale_factor, z_scale_factor)</param>
		//	<param name="z_scale_factor">
		/// Parameter z_scale_factor1 of Scale(plane , x_scale_factor, y_scale_factor, z_scale_factor)</param>
		//
		//	<remarks>
		///Scale does not move plane's origin.</remarks>
		//
		public unsafe void Scale(IOnPlane plane, double x_scale_factor, double y_scale_factor, double z_scale_factor)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "Scale");
			}
			// Interface arguments must be the concrete wrapper classes, or the cast throws
			// InvalidCastException. A null argument gets past the cast and then fails when its
			// pointer field is read.
			OnPlane sharp_plane = (OnPlane)plane;
			Module1.ON_Xform_Scale(ptr, sharp_plane.m_cptr, x_scale_factor, y_scale_factor, z_scale_factor);
		}	//	Scale(plane,x_scale_factor,y_scale_factor,z_scale_factor)

		//
		/// <summary>
		/// Initialize xform to scale transformation</summary>
		//
		//	<param name="fixed_point">
		/// Parameter fixed_point1 of Scale(fixed_point , scale_factor)</param>
		//	<param name="scale_factor">
		/// Parameter scale_factor1 of Scale(fixed_point , scale_factor)</param>
		public unsafe void Scale(IOn3dPoint fixed_point, double scale_factor)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "Scale");
			}
			On3dPoint sharp_fixed_point = (On3dPoint)fixed_point;
			// The point is passed by value, so the native call receives a copy of the fixed point.
			Module1.ON_Xform_Scale(ptr, *(sharp_fixed_point.constPointer), scale_factor);
		}	//	Scale(fixed_point,scale_factor)

		//
		/// <summary>
		/// Initialize xform to scale transformation</summary>
		//
		//	<param name="scale_vector">
		/// Parameter scale_vector1 of Scale(scale_vector)</param>
		//
		public unsafe void Scale(IOn3dVector scale_vector)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "Scale");
			}
			On3dVector sharp_scale_vector = (On3dVector)scale_vector;
			Module1.ON_Xform_Scale(ptr, sharp_scale_vector.m_cptr);
		}	//	Scale(scale_vector)

		//
		/// <summary>
		/// Initialize xform to scale transformation</summary>
		//
		//	<param name="x_scale_factor">
		/// Constant scale factor for x ordinate</param>
		//	<param name="y_scale_factor">
		/// Constant scale factor for y ordinate</param>
		//	<param name="z_scale_factor">
		/// Constant scale factor for z ordinate</param>
		//
		public unsafe void Scale(double x_scale_factor, double y_scale_factor, double z_scale_factor)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "Scale");
			}
			Module1.ON_Xform_Scale(ptr, x_scale_factor, y_scale_factor, z_scale_factor);
		}	//	Scale(x_scale_factor,y_scale_factor,z_scale_factor)

		//
		//	<summary>
		///Initialize xform to a shear transformation.</summary>
		//
		//	<param name="plane">
		/// Parameter plane1 of Shear(plane , x1, y1, z1)</param>
		//	<param name="x1">
		/// Parameter x11 of Shear(plane , x1, y1, z1)</param>
		//	<param name="y1">
		/// Parameter y11 of Shear(plane , x1, y1, z1)</param>
		//	<param name="z1">
		/// Parameter z11 of Shear(plane , x1, y1, z1)</param>
		public unsafe void Shear(IOnPlane plane, IOn3dVector x1, IOn3dVector y1, IOn3dVector z1)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "Shear");
			}
			// All four casts run before the native call. A wrong argument type therefore throws
			// before the matrix is changed.
			OnPlane sharp_plane = (OnPlane)plane;
			On3dVector sharp_x1 = (On3dVector)x1;
			On3dVector sharp_y1 = (On3dVector)y1;
			On3dVector sharp_z1 = (On3dVector)z1;
			Module1.ON_Xform_Shear(ptr, sharp_plane.m_cptr, sharp_x1.m_cptr, sharp_y1.m_cptr, sharp_z1.m_cptr);
		}	//	Shear(plane,x1,y1,z1)

		//
		/// <summary>
		/// Initialize matrix to translation transformation.</summary>
		//
		//	<param name="dx">
		/// Parameter dx1 of Translation(dx , dy, dz)</param>
		//	<param name="dy">
		/// Parameter dy1 of Translation(dx , dy, dz)</param>
		//	<param name="dz">
		/// Parameter dz1 of Translation(dx , dy, dz)</param>
		public unsafe void Translation(double dx, double dy, double dz)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "Translation");
			}
			Module1.ON_Xform_Translation(ptr, dx, dy, dz);
		}	//	Translation(dx,dy,dz)

		//
		/// <summary>
		/// Initialize matrix to translation transformation.</summary>
		//
		//	<param name="d">
		/// Parameter d3 of Translation(d)</param>
		public unsafe void Translation(IOn3dVector d)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "Translation");
			}
			On3dVector sharp_d = (On3dVector)d;
			Module1.ON_Xform_Translation(ptr, sharp_d.m_cptr);
		}	//	Translation(d)

		//
		/// <summary>
		/// Initialize xform to perpendicular projection onto plane.</summary>
		//
		//	<param name="plane">
		/// Parameter plane2 of PlanarProjection(plane)</param>
		public unsafe void PlanarProjection(IOnPlane plane)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "PlanarProjection");
			}
			OnPlane sharp_plane = (OnPlane)plane;
			Module1.ON_Xform_PlanarProjection(ptr, sharp_plane.m_cptr);
		}	//	PlanarProjection(plane)

		//
		/// <summary>
		/// Initialize xform to map plane0 to plane1.</summary>
		//
		//	<param name="plane0">
		/// Parameter plane01 of Rotation(plane0 , plane1)</param>
		//	<param name="plane1">
		/// Parameter plane11 of Rotation(plane0 , plane1)</param>
		public unsafe void Rotation(IOnPlane plane0, IOnPlane plane1)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "Rotation");
			}
			OnPlane sharp_plane0 = (OnPlane)plane0;
			OnPlane sharp_plane1 = (OnPlane)plane1;
			Module1.ON_Xform_Rotation(ptr, sharp_plane0.m_cptr, sharp_plane1.m_cptr);
		}	//	Rotation(plane0,plane1)

		//
		/// <summary>
		/// Initialize xform to map P0 -> P1, X0 -> X1, Y0 -> Y1, Z0 -> Z1.</summary>
		//
		//	<param name="P0">
		/// Parameter P01 of Rotation(P0 , X0, Y0, Z0, P1, X1, Y1, Z1)</param>
		//	<param name="X0">
		/// Parameter X01 of Rotation(P0 , X0, Y0, Z0, P1, X1, Y1, Z1)</param>
		//	<param name="Y0">
		/// Parameter Y01 of Rotation(P0 , X0, Y0, Z0, P1, X1, Y1, Z1)</param>
		//	<param name="Z0">
		/// Parameter Z01 of Rotation(P0 , X0, Y0, Z0, P1, X1, Y1, Z1)</param>
		//	<param name="P1">
		/// Parameter P12 of Rotation(P0 , X0, Y0, Z0, P1, X1, Y1, Z1)</param>
		//	<param name="X1">
		/// Parameter X11 of Rotation(P0 , X0, Y0, Z0, P1, X1, Y1, Z1)</param>
		//	<param name="Y1">
		/// Parameter Y11 of Rotation(P0 , X0, Y0, Z0, P1, X1, Y1, Z1)</param>
		//	<param name="Z1">
		/// Parameter Z11 of Rotation(P0 , X0, Y0, Z0, P1, X1, Y1, Z1)</param>
		//
		public unsafe void Rotation(IOn3dPoint P0, IOn3dVector X0, IOn3dVector Y0, IOn3dVector Z0, IOn3dPoint P1, IOn3dVector X1, IOn3dVector Y1, IOn3dVector Z1)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "Rotation");
			}
			// Points pass their constPointer and vectors their m_cptr, so read-only wrappers are
			// accepted as inputs.
			On3dPoint sharp_P0 = (On3dPoint)P0;
			On3dVector sharp_X0 = (On3dVector)X0;
			On3dVector sharp_Y0 = (On3dVector)Y0;
			On3dVector sharp_Z0 = (On3dVector)Z0;
			On3dPoint sharp_P1 = (On3dPoint)P1;
			On3dVector sharp_X1 = (On3dVector)X1;
			On3dVector sharp_Y1 = (On3dVector)Y1;
			On3dVector sharp_Z1 = (On3dVector)Z1;
			Module1.ON_Xform_Rotation(ptr, sharp_P0.constPointer, sharp_X0.m_cptr, sharp_Y0.m_cptr, sharp_Z0.m_cptr, sharp_P1.constPointer, sharp_X1.m_cptr, sharp_Y1.m_cptr, sharp_Z1.m_cptr);
		}	//	Rotation(P0,X0,Y0,Z0,P1,X1,Y1,Z1)

		//
		/// <summary>
		/// Initialize xform to map X0 -> X1, Y0 -> Y1, Z0 -> Z1.</summary>
		//
		//	<param name="X0">
		/// Parameter X02 of Rotation(X0 , Y0, Z0, X1, Y1, Z1)</param>
		//	<param name="Y0">
		/// Parameter Y02 of Rotation(X0 , Y0, Z0, X1, Y1, Z1)</param>
		//	<param name="Z0">
		/// Parameter Z02 of Rotation(X0 , Y0, Z0, X1, Y1, Z1)</param>
		//	<param name="X1">
		/// Parameter X12 of Rotation(X0 , Y0, Z0, X1, Y1, Z1)</param>
		//	<param name="Y1">
		/// Parameter Y12 of Rotation(X0 , Y0, Z0, X1, Y1, Z1)</param>
		//	<param name="Z1">
		/// Parameter Z12 of Rotation(X0 , Y0, Z0, X1, Y1, Z1)</param>
		//
		public unsafe void Rotation(IOn3dVector X0, IOn3dVector Y0, IOn3dVector Z0, IOn3dVector X1, IOn3dVector Y1, IOn3dVector Z1)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "Rotation");
			}
			On3dVector sharp_X0 = (On3dVector)X0;
			On3dVector sharp_Y0 = (On3dVector)Y0;
			On3dVector sharp_Z0 = (On3dVector)Z0;
			On3dVector sharp_X1 = (On3dVector)X1;
			On3dVector sharp_Y1 = (On3dVector)Y1;
			On3dVector sharp_Z1 = (On3dVector)Z1;
			Module1.ON_Xform_Rotation(ptr, sharp_X0.m_cptr, sharp_Y0.m_cptr, sharp_Z0.m_cptr, sharp_X1.m_cptr, sharp_Y1.m_cptr, sharp_Z1.m_cptr);
		}	//	Rotation(X0,Y0,Z0,X1,Y1,Z1)

		//
		/// <summary>
		/// Initialize xform to rotate start_dir to end_dir about rotation_center.
		/// </summary>
		//
		//	<param name="start_dir">
		// Starting rotation direction. The
		// vector need not be a unit vector</param>
		//	<param name="end_dir">
		// Final rotation direction. The
		// vector need not be a unit vector</param>
		//	<param name="rotation_center">
		// Defines the origin of the
		// rotation</param>
		public unsafe void Rotation(IOn3dVector start_dir, IOn3dVector end_dir, IOn3dPoint rotation_center)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "Rotation");
			}
			On3dVector sharp_start_dir = (On3dVector)start_dir;
			On3dVector sharp_end_dir = (On3dVector)end_dir;
			On3dPoint sharp_rotation_center = (On3dPoint)rotation_center;
			// These arguments are dereferenced, so a wrapper whose pointer is null here cannot be
			// used.
			Module1.ON_Xform_Rotation(ptr, *(sharp_start_dir.m_cptr), *(sharp_end_dir.m_cptr), *(sharp_rotation_center.constPointer));
		}	//	Rotation(start_dir,end_dir,rotation_center)

		//
		/// <summary>
		/// Initialize xform to rotation about rotation axis.</summary>
		//
		//	<param name="angle_radians">
		// Angle of rotation in radians.</param>
		//	<param name="rotation_axis">
		// Vector direction. The vector need not be a unit vector</param>
		//	<param name="rotation_center">
		// Defines the origin of the
		// rotation</param>
		//
		public unsafe void Rotation(double angle_radians, IOn3dVector rotation_axis, IOn3dPoint rotation_center)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "Rotation");
			}
			On3dVector sharp_rotation_axis = (On3dVector)rotation_axis;
			On3dPoint sharp_rotation_center = (On3dPoint)rotation_center;
			Module1.ON_Xform_Rotation(ptr, angle_radians, *(sharp_rotation_axis.m_cptr), *(sharp_rotation_center.constPointer));
		}	//	Rotation(angle_radians,rotation_axis,rotation_center)

		//
		/// <summary>
		/// Initialize xform to rotation about rotation axis.</summary>
		//
		//	<param name="sin_angle">
		// Sine of the angle of rotation.</param>
		//	<param name="cos_angle">
		// Cosine of the angle of rotation.</param>
		//	<param name="rotation_axis">
		// Vector direction. The vector need not be a unit vector</param>
		//	<param name="rotation_center">
		// Defines the origin of the
		// rotation</param>
		//
		public unsafe void Rotation(double sin_angle, double cos_angle, IOn3dVector rotation_axis, IOn3dPoint rotation_center)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "Rotation");
			}
			On3dVector sharp_rotation_axis = (On3dVector)rotation_axis;
			On3dPoint sharp_rotation_center = (On3dPoint)rotation_center;
			Module1.ON_Xform_Rotation(ptr, sin_angle, cos_angle, *(sharp_rotation_axis.m_cptr), *(sharp_rotation_center.constPointer));
		}	//	Rotation(sin_angle,cos_angle,rotation_axis,rotation_center)

		//
		/// <summary>
		/// Initialize xform to reflect left to right thru a mirror
		/// plane.</summary>
		//
		//	<param name="point_on_mirror_plane">
		/// point on mirror plane</param>
		//	<param name="normal_to_mirror_plane">
		/// normal to mirror plane</param>
		public unsafe void Mirror(IOn3dPoint point_on_mirror_plane, IOn3dVector normal_to_mirror_plane)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "Mirror");
			}
			On3dPoint sharp_point_on_mirror_plane = (On3dPoint)point_on_mirror_plane;
			On3dVector sharp_normal_to_mirror_plane = (On3dVector)normal_to_mirror_plane;
			Module1.ON_Xform_Mirror(ptr, *(sharp_point_on_mirror_plane.constPointer), *(sharp_normal_to_mirror_plane.m_cptr));
		}	//	Mirror(point_on_mirror_plane,normal_to_mirror_plane)

		//
		/// <summary>
		/// Initialize transformation to map the linear space defined by P0 and basis
		/// vectors X0, Y0 and Z0 to the linear space defined by P1 and basis X1, Y1 and Z1.
		/// </summary>
		//
		//	<param name="P0">
		/// Parameter P03 of ChangeBasis(P0 , X0, Y0, Z0, P1, X1, Y1, Z1)</param>
		//	<param name="X0">
		/// Parameter X03 of ChangeBasis(P0 , X0, Y0, Z0, P1, X1, Y1, Z1)</param>
		//	<param name="Y0">
		/// Parameter Y03 of ChangeBasis(P0 , X0, Y0, Z0, P1, X1, Y1, Z1)</param>
		//	<param name="Z0">
		/// Parameter Z03 of ChangeBasis(P0 , X0, Y0, Z0, P1, X1, Y1, Z1)</param>
		//	<param name="P1">
		/// Parameter P13 of ChangeBasis(P0 , X0, Y0, Z0, P1, X1, Y1, Z1)</param>
		//	<param name="X1">
		/// Parameter X13 of ChangeBasis(P0 , X0, Y0, Z0, P1, X1, Y1, Z1)</param>
		//	<param name="Y1">
		/// Parameter Y13 of ChangeBasis(P0 , X0, Y0, Z0, P1, X1, Y1, Z1)</param>
		//	<param name="Z1">
		/// Parameter Z13 of ChangeBasis(P0 , X0, Y0, Z0, P1, X1, Y1, Z1)</param>
		//
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool ChangeBasis(IOn3dPoint P0, IOn3dVector X0, IOn3dVector Y0, IOn3dVector Z0, IOn3dPoint P1, IOn3dVector X1, IOn3dVector Y1, IOn3dVector Z1)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "ChangeBasis");
			}
			// Points pass their constPointer and vectors their m_cptr, so read-only wrappers are
			// accepted as inputs.
			On3dPoint sharp_P0 = (On3dPoint)P0;
			On3dVector sharp_X0 = (On3dVector)X0;
			On3dVector sharp_Y0 = (On3dVector)Y0;
			On3dVector sharp_Z0 = (On3dVector)Z0;
			On3dPoint sharp_P1 = (On3dPoint)P1;
			On3dVector sharp_X1 = (On3dVector)X1;
			On3dVector sharp_Y1 = (On3dVector)Y1;
			On3dVector sharp_Z1 = (On3dVector)Z1;
			// The boolean result is passed back to the caller unchanged.
			bool ret = Module1.ON_Xform_ChangeBasis(ptr, sharp_P0.constPointer, sharp_X0.m_cptr, sharp_Y0.m_cptr, sharp_Z0.m_cptr, sharp_P1.constPointer, sharp_X1.m_cptr, sharp_Y1.m_cptr, sharp_Z1.m_cptr);
			return ret;
		}	//	ChangeBasis(P0,X0,Y0,Z0,P1,X1,Y1,Z1)

		//
		/// <summary>
		/// Initialize transformation to map the linear space defined by the standard
		/// origin and basis vectors X0, Y0 and Z0 to the linear space defined by the
		/// standard origin and basis X1, Y1 and Z1.</summary>
		//
		//	<param name="X0">
		/// Parameter X04 of ChangeBasis(X0 , Y0, Z0, X1, Y1, Z1)</param>
		//	<param name="Y0">
		/// Parameter Y04 of ChangeBasis(X0 , Y0, Z0, X1, Y1, Z1)</param>
		//	<param name="Z0">
		/// Parameter Z04 of ChangeBasis(X0 , Y0, Z0, X1, Y1, Z1)</param>
		//	<param name="X1">
		/// Parameter X14 of ChangeBasis(X0 , Y0, Z0, X1, Y1, Z1)</param>
		//	<param name="Y1">
		/// Parameter Y14 of ChangeBasis(X0 , Y0, Z0, X1, Y1, Z1)</param>
		//	<param name="Z1">
		/// Parameter Z14 of ChangeBasis(X0 , Y0, Z0, X1, Y1, Z1)</param>
		//
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool ChangeBasis(IOn3dVector X0, IOn3dVector Y0, IOn3dVector Z0, IOn3dVector X1, IOn3dVector Y1, IOn3dVector Z1)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "ChangeBasis");
			}
			On3dVector sharp_X0 = (On3dVector)X0;
			On3dVector sharp_Y0 = (On3dVector)Y0;
			On3dVector sharp_Z0 = (On3dVector)Z0;
			On3dVector sharp_X1 = (On3dVector)X1;
			On3dVector sharp_Y1 = (On3dVector)Y1;
			On3dVector sharp_Z1 = (On3dVector)Z1;
			bool ret = (Module1.ON_Xform_ChangeBasis(ptr, sharp_X0.m_cptr, sharp_Y0.m_cptr, sharp_Z0.m_cptr, sharp_X1.m_cptr, sharp_Y1.m_cptr, sharp_Z1.m_cptr));
			return ret;
		}	//	ChangeBasis(X0,Y0,Z0,X1,Y1,Z1)

		//
		/// <summary>
		/// Initialize transformation to map the linear space defined by
		/// plane0 to the linear space defined by plane1.</summary>
		//
		//	<param name="plane0">
		/// Parameter plane02 of ChangeBasis(plane0 , plane1)</param>
		//	<param name="plane1">
		/// Parameter plane12 of ChangeBasis(plane0 , plane1)</param>
		//
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool ChangeBasis(IOnPlane plane0, IOnPlane plane1)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "ChangeBasis");
			}
			OnPlane sharp_plane0 = (OnPlane)plane0;
			OnPlane sharp_plane1 = (OnPlane)plane1;
			bool ret = Module1.ON_Xform_ChangeBasis(ptr, sharp_plane0.m_cptr, sharp_plane1.m_cptr);
			return ret;
		}	//	ChangeBasis(plane0,plane1)

		//
		/// <summary>
		/// Initializes the transformation to map world coordinates to the
		/// camera frame given by CameraLocation and the basis cam_x, cam_y, cam_z.
		/// </summary>
		//
		//	<param name="CameraLocation">
		/// Parameter CameraLocation0 of WorldToCamera(CameraLocation , cam_x, cam_y, cam_z)</param>
		//	<param name="cam_x">
		/// Parameter cam_x0 of WorldToCamera(CameraLocation , cam_x, cam_y, cam_z)</param>
		//	<param name="cam_y">
		/// Parameter cam_y0 of WorldToCamera(CameraLocation , cam_x, cam_y, cam_z)</param>
		//	<param name="cam_z">
		/// Parameter cam_z0 of WorldToCamera(CameraLocation , cam_x, cam_y, cam_z)</param>
		//
		public unsafe void WorldToCamera(IOn3dPoint CameraLocation, IOn3dVector cam_x, IOn3dVector cam_y, IOn3dVector cam_z)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "WorldToCamera");
			}
			On3dPoint sharp_CameraLocation = (On3dPoint)CameraLocation;
			On3dVector sharp_cam_x = (On3dVector)cam_x;
			On3dVector sharp_cam_y = (On3dVector)cam_y;
			On3dVector sharp_cam_z = (On3dVector)cam_z;
			Module1.ON_Xform_WorldToCamera(ptr, sharp_CameraLocation.constPointer, sharp_cam_x.m_cptr, sharp_cam_y.m_cptr, sharp_cam_z.m_cptr);
		}	//	WorldToCamera(CameraLocation,cam_x,cam_y,cam_z)

		//
		/// <summary>
		/// Initializes the transformation to map the camera frame given by
		/// CameraLocation and the basis cam_x, cam_y, cam_z to world coordinates.
		/// </summary>
		//
		//	<param name="CameraLocation">
		/// Parameter CameraLocation1 of CameraToWorld(CameraLocation , cam_x, cam_y, cam_z)</param>
		//	<param name="cam_x">
		/// Parameter cam_x1 of CameraToWorld(CameraLocation , cam_x, cam_y, cam_z)</param>
		//	<param name="cam_y">
		/// Parameter cam_y1 of CameraToWorld(CameraLocation , cam_x, cam_y, cam_z)</param>
		//	<param name="cam_z">
		/// Parameter cam_z1 of CameraToWorld(CameraLocation , cam_x, cam_y, cam_z)</param>
		//
		public unsafe void CameraToWorld(IOn3dPoint CameraLocation, IOn3dVector cam_x, IOn3dVector cam_y, IOn3dVector cam_z)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "CameraToWorld");
			}
			On3dPoint sharp_CameraLocation = (On3dPoint)CameraLocation;
			On3dVector sharp_cam_x = (On3dVector)cam_x;
			On3dVector sharp_cam_y = (On3dVector)cam_y;
			On3dVector sharp_cam_z = (On3dVector)cam_z;
			Module1.ON_Xform_CameraToWorld(ptr, sharp_CameraLocation.constPointer, sharp_cam_x.m_cptr, sharp_cam_y.m_cptr, sharp_cam_z.m_cptr);
		}	//	CameraToWorld(CameraLocation,cam_x,cam_y,cam_z)

		//
		/// <summary>
		/// Initializes the transformation to map the camera frame to the clip frame
		/// for a view frustum.
		/// </summary>
		//
		//	<param name="perspective">
		/// True for a perspective frustum, false for a parallel one</param>
		//	<param name="left">
		/// Left side of the frustum</param>
		//	<param name="right">
		/// Right side of the frustum</param>
		//	<param name="bottom">
		/// Bottom side of the frustum</param>
		//	<param name="top">
		/// Top side of the frustum</param>
		//	<param name="near_z">
		/// Near clipping distance</param>
		//	<param name="far_z">
		/// Far clipping distance</param>
		//
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool CameraToClip([MarshalAs(UnmanagedType.U1)] bool perspective, double left, double right, double bottom, double top, double near_z, double far_z)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "CameraToClip");
			}
			// The native call takes the flag as an int: 1 means perspective and 0 means parallel.
			int temp_perspective;
			if (!perspective)
			{
				temp_perspective = 0;
			}
			else
			{
				temp_perspective = 1;
			}
			// near_z and far_z are the near and far clipping distances, passed in
			// that order.
			bool ret = Module1.ON_Xform_CameraToClip(ptr, temp_perspective, left, right, bottom, top, near_z, far_z);
			return ret;
		}	//	CameraToClip(perspective,left,right,bottom,top,near_z,far_z)


		//
		/// <summary>
		/// Initializes the transformation to map the clip frame back to the
		/// camera frame; the inverse of CameraToClip.
		/// </summary>
		//
		//	<param name="perspective">
		/// True for a perspective frustum, false for a parallel one</param>
		//	<param name="left">
		/// Left side of the frustum</param>
		//	<param name="right">
		/// Right side of the frustum</param>
		//	<param name="bottom">
		/// Bottom side of the frustum</param>
		//	<param name="top">
		/// Top side of the frustum</param>
		//	<param name="near_z">
		/// Near clipping distance</param>
		//	<param name="far_z">
		/// Far clipping distance</param>
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool ClipToCamera([MarshalAs(UnmanagedType.U1)] bool perspective, double left, double right, double bottom, double top, double near_z, double far_z)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "ClipToCamera");
			}
			// The native call takes the flag as an int: 1 means perspective and 0 means parallel.
			int temp_perspective;
			if (!perspective)
			{
				temp_perspective = 0;
			}
			else
			{
				temp_perspective = 1;
			}
			// near_z and far_z are the near and far clipping distances, passed in
			// that order.
			bool ret = Module1.ON_Xform_ClipToCamera(ptr, temp_perspective, left, right, bottom, top, near_z, far_z);
			return ret;
		}	//	ClipToCamera(perspective,left,right,bottom,top,near_z,far_z)


		//
		//	<summary>
		///Initializes the transformation to map the standard clip box
		///to the screen box given by left, right, bottom, top, near_z and far_z.</summary>
		//
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool ClipToScreen(double left, double right, double bottom, double top, double near_z, double far_z)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "ClipToScreen");
			}
			bool ret = Module1.ON_Xform_ClipToScreen(ptr, left, right, bottom, top, near_z, far_z);
			return ret;
		}	//	ClipToScreen(left,right,bottom,top,near_z,far_z)

		//
		//	<summary>
		///Initializes the transformation to map the screen box given by
		///left, right, bottom, top, near_z and far_z to the standard clip box;
		///the inverse of ClipToScreen.</summary>
		//
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool ScreenToClip(double left, double right, double bottom, double top, double near_z, double far_z)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "ScreenToClip");
			}
			bool ret = Module1.ON_Xform_ScreenToClip(ptr, left, right, bottom, top, near_z, far_z);
			return ret;
		}	//	ScreenToClip(left,right,bottom,top,near_z,far_z)

		/// <summary>
		/// Initialize xform to domain change transformation.</summary>
		/// <param name="dir">
		///Zero for first variable, one for second variable.</param>
		/// <param name="old_interval">
		///Old domain.</param>
		/// <param name="new_interval">
		///New domain.</param>
		/// <returns>
		///Success or failure.</returns>
		//
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool IntervalChange(int dir, IOnInterval old_interval, IOnInterval new_interval)
		{
			ON_Xform* ptr = m_ptr;
			if (!(0 != (nint)ptr))
			{
				throw new ConstException("OnXform", "IntervalChange");
			}
			OnInterval sharp_old_interval = (OnInterval)old_interval;
			OnInterval sharp_new_interval = (OnInterval)new_interval;
			// Both intervals are dereferenced and passed by value. dir is forwarded without a
			// range check.
			bool ret = (Module1.ON_Xform_IntervalChange(ptr, dir, *(sharp_old_interval.m_cptr), *(sharp_new_interval.m_cptr)));
			return ret;
		}	//	IntervalChange(dir,old_interval,new_interval)

		/// <summary>
		/// Both paths clear the pointers. Only the explicit path also suppresses finalization.
		/// </summary>
		protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
		{
			// disposing is true for an explicit Dispose and false when called during finalization.
			if (disposing)
			{
				DestroyNative();
			}
			else
			{
				FinalizeNative();
			}
		}	//	Dispose (bool disposing)

		/// <summary>
		/// Releases the native transformation owned by this instance.
		/// </summary>
		public void Dispose()
		{
			// Dispose(true) already clears the pointers and the ownership flag. Calling Dispose
			// again therefore frees nothing twice.
			Dispose(true);
			// This repeats the suppression done in DestroyNative. That is harmless, since
			// suppressing finalization is idempotent.
			GC.SuppressFinalize(this);
		}	//	Dispose()
	}
}
