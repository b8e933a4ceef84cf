/*
 * Wraps native Bezier cage and Bezier cage morph objects for managed callers and hands each
 * operation to a native entry point on Module1. Each wrapper keeps two pointers to one native
 * object. Queries read through the read pointer, m_cptr. Mutators need the write pointer, m_ptr,
 * and throw ConstException when it is null, so a wrapper built over borrowed data is read-only.
 * Public constructors allocate and construct a native object that the wrapper deletes on dispose.
 * Internal constructors and WrapNativePointer adopt an existing pointer, with or without delete
 * rights and an owner object. OnBezierCageMorph also copies its pointers into its OnSpaceMorph
 * base, so both views name the same native object.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS {
    /// <summary>
    /// A managed handle over one native cage. Its four fields decide whether it may read, write and
    /// free that object.
    /// </summary>
    public class OnBezierCage : IOnBezierCage, System.IDisposable {
        /// <summary>
        /// The write pointer. It is null for read-only wrappers, and every setter and mutator
        /// checks it before touching native memory. Disposal frees the object only through this
        /// pointer.
        /// </summary>
        internal unsafe ON_BezierCage* m_ptr;
        /// <summary>
        /// The read pointer, used by getters and queries. For writable wrappers it equals m_ptr,
        /// and for read-only borrows it is the only pointer set.
        /// </summary>
        internal unsafe ON_BezierCage* m_cptr;
        /// <summary>
        /// Holds a reference to the object whose native memory this wrapper points into, so that
        /// object stays reachable while the wrapper is in use.
        /// </summary>
        internal object m_pOwnerObject;
        /// <summary>
        /// When true, disposal runs the native destructor on m_ptr and frees its storage. When
        /// false, disposal only clears the pointers.
        /// </summary>
        internal bool m_bDoDelete;

        /// <overloads>
        ///   <summary>
        ///     <para>
        ///       Initializes a new instance of the
        ///       <see cref="MIROZO.OpenNURBS.OnBezierCage"> class.</see>
        ///     </para>
        ///   </summary>
        /// </overloads>
        public unsafe OnBezierCage(IOnBoundingBox bbox, int order0, int order1,
                                   int order2) {
            // Constructors that create the native object set delete rights first, so the wrapper
            // owns what it allocates.
            m_bDoDelete = true;
            ON_BezierCage* ptr, tmp0;
            ON_BoundingBox* tmp1 = ((OnBoundingBox)bbox).m_cptr;
            // Storage is allocated raw and the native constructor then runs in place on it. The
            // try/finally below ties these two steps together so the storage is not lost if
            // construction throws.
            tmp0 = (ON_BezierCage*)Module1.@new(40u);
            bool new_succeeded = false;
            try {
                if (tmp0 != null) {
                    // Builds the cage from a bounding box and one order for each of the three
                    // directions. bbox must be an OnBoundingBox, or the cast above throws.
                    ptr = Module1.ON_BezierCage_ctor(tmp0, tmp1, order0,
                                                     order1, order2);
                    new_succeeded = true;
                } else {
                    // If allocation returned null, the wrapper is left with null pointers rather
                    // than throwing.
                    ptr = null;
                    new_succeeded = true;
                }
            } finally {
                // The flag is still false here only when the native constructor threw. The raw
                // storage is then freed and the exception keeps propagating.
                if (!new_succeeded) {
                    Module1.delete(((void*)tmp0));
                }
            }
            // Both pointers name the new object, which makes this wrapper both readable and
            // writable.
            m_ptr = ptr;
            m_cptr = ptr;
        }

        /// <summary>
        ///   Initializes a new instance of the <see cref="OnBezierCage" />
        ///   class.
        /// </summary>
        public unsafe OnBezierCage(int dim, [MarshalAs(UnmanagedType.U1)]bool is_rat,
                                   int order0, int order1, int order2) {
            m_bDoDelete = true;
            ON_BezierCage* ptr;
            ON_BezierCage* tmp2;
            tmp2 = (ON_BezierCage*)Module1.@new(40u);
            bool new_succeeded = false;
            try {
                if (tmp2 != null) {
                    // Same allocate-then-construct pattern, but the cage is described by point
                    // dimension, rational flag and three orders instead of a box.
                    ptr = Module1.ON_BezierCage_ctor(tmp2, dim, is_rat,
                                                     order0, order1,
                                                     order2);
                    new_succeeded = true;
                } else {
                    ptr = null;
                    new_succeeded = true;
                }
            } finally {
                if (!new_succeeded) {
                    // Frees the raw storage only when the native constructor threw.
                    Module1.delete(((void*)tmp2));
                }
            }
            m_ptr = ptr;
            m_cptr = ptr;
        }

        /// <summary>
        ///   Initializes a new instance of the <see cref="OnBezierCage" />
        ///   class.
        /// </summary>
        public unsafe OnBezierCage() {
            m_bDoDelete = true;
            ON_BezierCage* ptr;
            ON_BezierCage* tmp3;
            tmp3 = (ON_BezierCage*)Module1.@new(40u);
            bool new_succeeded = false;
            try {
                if (tmp3 != null) {
                    // The native constructor is called with no shape arguments. Create can give
                    // the cage its shape later.
                    ptr = Module1.ON_BezierCage_ctor(tmp3);
                    new_succeeded = true;
                } else {
                    ptr = null;
                    new_succeeded = true;
                }
            } finally {
                if (!new_succeeded) {
                    Module1.delete(((void*)tmp3));
                }
            }
            m_ptr = ptr;
            m_cptr = ptr;
        }

        /// <summary>
        ///   Initializes a new instance of the <see cref="OnBezierCage" />
        ///   class.
        /// </summary>
        public unsafe OnBezierCage(IOnBezierCage other) {
            // Casts the interface to the concrete wrapper. Another IOnBezierCage implementation
            // fails here with InvalidCastException, and a null argument fails on the field read
            // below.
            OnBezierCage tmp4 = ((OnBezierCage)other);
            m_bDoDelete = true;
            ON_BezierCage* ptr, tmp5;
            // Copies from the source's read pointer, so even a read-only wrapper can be copied
            // into a new, owning, writable one.
            ON_BezierCage* tmp6 = tmp4.m_cptr;
            tmp5 = (ON_BezierCage*)Module1.@new(40u);
            bool new_succeeded = false;
            try {
                if (tmp5 != null) {
                    ptr = Module1.ON_BezierCage_ctor(tmp5, tmp6);
                    new_succeeded = true;
                } else {
                    ptr = null;
                    new_succeeded = true;
                }
            } finally {
                if (!new_succeeded) {
                    Module1.delete(((void*)tmp5));
                }
            }
            m_ptr = ptr;
            m_cptr = ptr;
        }

        /// <summary>
        /// Leaves both pointers null and delete rights false. That is the state SetNativePointers
        /// needs before it will accept a pointer. The argument itself is not used.
        /// </summary>
        protected unsafe OnBezierCage(System.ValueType s) {
            m_ptr = null;
            m_cptr = null;
        }

        /// <overloads>
        ///   <summary>
        ///     <para>
        ///       Initializes a new instance of the
        ///       <see cref="MIROZO.OpenNURBS.OnBezierCage"> class.</see>
        ///     </para>
        ///   </summary>
        /// </overloads>
        internal unsafe OnBezierCage(ON_BezierCage* ptr, object owner) {
            // A read-only borrow: only m_cptr is set. Setters and mutators therefore throw
            // ConstException, and disposal never frees the native object.
            m_cptr = ptr;
            m_ptr = null;
            m_bDoDelete = false;
            m_pOwnerObject = owner;
        }

        internal unsafe OnBezierCage(ON_BezierCage* ptr,
                                     [MarshalAs(UnmanagedType.U1)] bool handleDelete) {
            // Adopts ptr as writable. handleDelete decides whether disposal will free it.
            m_bDoDelete = handleDelete;
            m_ptr = ptr;
            m_cptr = ptr;
            m_pOwnerObject = null;
        }

        internal unsafe OnBezierCage(ON_BezierCage* ptr,
                                     [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner) {
            // Same as the two-argument form, and also records the owner so it stays reachable
            // while this wrapper lives.
            m_bDoDelete = handleDelete;
            m_ptr = ptr;
            m_cptr = ptr;
            m_pOwnerObject = owner;
        }

        internal virtual void ReleaseOwnership() {
            // After this, disposal clears the pointers without freeing anything, so whoever took
            // ownership must release the native object.
            m_bDoDelete = false;
        }

        internal unsafe void SetPointers(ON_BezierCage* cptr, ON_BezierCage* ptr) {
            // Sets the two pointers independently. Passing null for ptr makes the wrapper
            // read-only. Delete rights are left unchanged.
            m_cptr = cptr;
            m_ptr = ptr;
        }

        protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on) {
            m_bDoDelete = on;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        protected unsafe bool SetNativePointers(System.IntPtr ptr,
                                                [MarshalAs(UnmanagedType.U1)] bool bConstOnly) {
            // Accepts a pointer only when both pointers are null and ptr is non-zero. It succeeds
            // at most once unless the pointers are cleared again, and it never changes delete
            // rights.
            if (m_cptr == null && m_ptr == null && ptr != System.IntPtr.Zero) {
                m_cptr = (ON_BezierCage*)ptr.ToPointer();
                // With bConstOnly set, m_ptr stays null and the wrapper becomes read-only.
                if (!bConstOnly) {
                    m_ptr = (ON_BezierCage*)ptr.ToPointer();
                }
                return true;
            }
            return false;
        }

        /// <summary>
        ///   Sets the <see cref="m_pOwnerObject" /> field value. This
        ///   field holds a reference to the instance that owns the
        ///   native object returned by the <see cref="InternalPointer" />
        ///   property.
        /// </summary>
        protected void SetOwnerReference(object owner) {
            m_pOwnerObject = owner;
        }

        public unsafe System.IntPtr InternalPointer {
            get {
                // Exposes the read pointer, so a read-only wrapper still reports its native
                // address. After disposal this returns IntPtr.Zero.
                System.IntPtr tmp7 = new System.IntPtr(((void*)m_cptr));
                return tmp7;
            }
        }

        /// <summary>
        /// The Dispose(true) path: it releases the native object and also suppresses finalization.
        /// </summary>
        private unsafe void Dispose2() {
            ON_BezierCage* ptr9;
            ON_BezierCage* tmp8 = m_ptr;
            // A read-only wrapper has a null m_ptr, so it never frees anything even if its delete
            // flag is true.
            if (tmp8 != null) {
                // Native destruction is skipped while Module1.g_InShutDown is set. In that case
                // the pointers are cleared without freeing.
                if (m_bDoDelete && !Module1.g_InShutDown)
                {
                    ptr9 = tmp8;
                    // The destructor runs before the storage is freed, the reverse of the
                    // allocate-then-construct order in the constructors.
                    Module1.ON_BezierCage_dtor(ptr9);
                    Module1.delete(((void*)ptr9));
                }
            }
            // Clearing all state turns a second dispose into a no-op, because with m_ptr null
            // nothing can be freed twice.
            m_bDoDelete = false;
            m_ptr = null;
            m_cptr = null;
            System.GC.SuppressFinalize(this);
        }

        /// <summary>
        /// The Dispose(false) path: same release as Dispose2, without the SuppressFinalize call.
        /// </summary>
        private unsafe void Dispose3() {
            ON_BezierCage* ptr10;
            ON_BezierCage* tmp9 = m_ptr;
            if (tmp9 != null) {
                if (m_bDoDelete && !Module1.g_InShutDown)
                {
                    ptr10 = tmp9;
                    Module1.ON_BezierCage_dtor(ptr10);
                    Module1.delete(((void*)ptr10));
                }
            }
            m_bDoDelete = false;
            m_ptr = null;
            m_cptr = null;
        }

        /// <summary>
        /// Wraps a pointer obtained elsewhere. IntPtr.Zero gives null instead of a wrapper around
        /// nothing.
        /// </summary>
        public static unsafe OnBezierCage WrapNativePointer(System.IntPtr ptr,
                                                            [MarshalAs(UnmanagedType.U1)] bool isConst,
                                                            [MarshalAs(UnmanagedType.U1)] bool doDelete,
                                                            object owner) {
            if (ptr == System.IntPtr.Zero) {
                return null;
            }
            // A const wrap ignores doDelete: the result can never free or modify the
            // native cage.
            if (isConst) {
                return new OnBezierCage(((ON_BezierCage*)ptr.ToPointer()),
                                        owner);
            }
            return new OnBezierCage(((ON_BezierCage*)ptr.ToPointer()),
                                    doDelete, owner);
        }

        /// <summary>
        /// Same as the four-argument overload but records no owner, so nothing is kept reachable
        /// for this wrapper.
        /// </summary>
        public static unsafe OnBezierCage WrapNativePointer(System.IntPtr ptr,
                                                            [MarshalAs(UnmanagedType.U1)] bool isConst,
                                                            [MarshalAs(UnmanagedType.U1)] bool doDelete) {
            if (ptr == System.IntPtr.Zero) {
                return null;
            }
            if (isConst) {
                return new OnBezierCage(((ON_BezierCage*)ptr.ToPointer()),
                                        null);
            }
            return new OnBezierCage(((ON_BezierCage*)ptr.ToPointer()), doDelete,
                                    null);
        }

        /// <summary>
        /// These properties read and write raw fields of the native struct at fixed byte offsets,
        /// without calling any native function. The dimension is at 0, the rational flag at 4,
        /// three orders start at 8, three CV strides start at 20, and the CV capacity is at 32.
        /// </summary>
        public unsafe int m_dim {
            get {
                // Reads through m_cptr, so it also works on read-only wrappers.
                return ((*((int*)m_cptr)));
            }
            set {
                ON_BezierCage* ptr = m_ptr;
                // Writing needs the write pointer; a read-only wrapper throws ConstException.
                if (ptr == null)
                    throw new ConstException("OnBezierCage", "property_m_dim");
                (*((int*)ptr)) = value;
            }
        }

        public unsafe bool m_is_rat {
            [return: MarshalAs(UnmanagedType.U1)]
            get {
                // The flag is the single byte at offset 4, and any nonzero byte reads as true.
                return ((*(((byte*)((byte*)m_cptr + 4))))) != 0;
            }

            [param: MarshalAs(UnmanagedType.U1)]
            set {
                ON_BezierCage* ptr = m_ptr;
                if (ptr == null)
                    throw new ConstException("OnBezierCage", "property_m_is_rat");
                (*(((bool*)((byte*)ptr + 4)))) = value;
            }
        }

        /// <param name="index1">
        ///   The zero-based index of the <see cref="m_order" /> property.
        /// </param>
        [System.Runtime.CompilerServices.SpecialName]
        public unsafe int get_m_order(int index1) {
            // Casting to uint turns negative indexes into huge values, so one comparison rejects
            // both index < 0 and index > 2. For example, -1 becomes 4294967295.
            if (((uint)index1) > 2u) throw new IndexOutOfRangeException();
            // Each order is a 4-byte int starting at offset 8. Index 2 reads offset 8 + 2*4 = 16.
            return ((*((int*)((ulong)index1 * 4 + (byte*)m_cptr + 8))));
        }

        /// <param name="index1">
        ///   The zero-based index of the <see cref="m_order" /> property.
        /// </param>
        /// <param name="arg">
        ///   Set the value of <see cref="m_order" />.
        /// </param>
        [System.Runtime.CompilerServices.SpecialName]
        public unsafe void set_m_order(int index1, int arg) {
            ON_BezierCage* ptr = m_ptr;
            // The const check runs before the range check, so a read-only wrapper throws
            // ConstException even for a bad index.
            if (ptr == null)
                throw new ConstException("OnBezierCage", "property_m_order");
            if (((uint)index1) > 2u) throw new IndexOutOfRangeException();
            (*((int*)((ulong)index1 * 4 + (byte*)ptr + 8)))
                = arg;
        }

        /// <param name="index1">
        ///   The zero-based index of the <see cref="m_cv_stride" /> property.
        /// </param>
        [System.Runtime.CompilerServices.IndexerName("m_cv_stride")]
        public unsafe int this[int index1] {
            get {
                // Uses the same unsigned range check as get_m_order, so valid indexes are 0, 1 and
                // 2.
                if (((uint)index1) > 2u) throw new IndexOutOfRangeException();
                // Strides start at offset 20. Index 1 reads offset 20 + 1*4 = 24.
                return ((*((int*)((ulong)index1 * 4 + (byte*)m_cptr + 20))));
            }

            set {
                ON_BezierCage* ptr = m_ptr;
                if (ptr == null)
                    throw new ConstException("OnBezierCage", "property_m_cv_stride");
                // As in set_m_order, ConstException is checked before the index range.
                if (((uint)index1) > 2u) throw new IndexOutOfRangeException();
                (*((int*)((ulong)index1 * 4 + (byte*)ptr + 20))) = value;
            }
        }

        /// <summary>
        ///   The capacity of the m_cv array - the number of doubles that can be
        ///   stored in the array.
        /// </summary>
        public unsafe int m_cv_capacity {
            get {
                // Offset 32 comes right after the three stride ints (20 + 3*4).
                return ((*(((int*)((byte*)m_cptr + 32)))));
            }
            set {
                ON_BezierCage* ptr = m_ptr;
                if (ptr == null)
                    throw new ConstException("OnBezierCage", "property_m_cv_capacity");
                (*(((int*)((byte*)ptr + 32)))) = value;
            }
        }

        /// <summary>
        ///   Determine if an instance is valid.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool IsValid() {
            // Queries pass the read pointer, so they work on read-only wrappers too.
            return Module1.ON_BezierCage_IsValid(m_cptr);
        }

        /// <summary>
        ///   Dumps the contents of this instance to the specified log.
        /// </summary>
        /// <param name="text_log">
        ///    <b>[UInt64*] MIROZO.OpenNURBS.OnTextLog</b>
        /// </param>
        public unsafe void Dump(ref OnTextLog text_log) {
            // text_log is passed by ref, but only its m_ptr is used and the reference itself is
            // never replaced.
            Module1.ON_BezierCage_Dump(m_cptr, text_log.m_ptr);
        }

        /// <returns>
        ///   <b>Int32</b>
        /// </returns>
        public unsafe int Dimension() {
            // Asks the native object instead of reading the raw m_dim field at offset 0.
            return Module1.ON_BezierCage_Dimension(m_cptr);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool Create(IOnBoundingBox bbox, int order0, int order1,
                                  int order2) {
            // Create rebuilds the existing native cage in place, so it needs write access.
            ON_BezierCage* tmp11 = m_ptr;
            if (tmp11 == null)
                throw new ConstException("OnBezierCage", "Create");
            // bbox must be an OnBoundingBox; any other implementation fails this cast.
            ON_BoundingBox* tmp10 = ((OnBoundingBox)bbox).m_cptr;
            return Module1.ON_BezierCage_Create(tmp11, tmp10, order0,
                                                order1, order2);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool Create(int dim, [MarshalAs(UnmanagedType.U1)]bool is_rat,
                                  int order0, int order1, int order2) {
            ON_BezierCage* tmp12 = m_ptr;
            if (tmp12 == null)
                throw new ConstException("OnBezierCage", "Create");
            // Same in-place rebuild, described by dimension, rational flag and orders.
            return Module1.ON_BezierCage_Create(tmp12, dim, is_rat,
                                                order0, order1, order2);
        }

        /// <summary>
        ///   Destroy all allocations in this instance.
        /// </summary>
        public unsafe void Destroy() {
            // The wrapper's pointers and delete flag stay unchanged, so Dispose still frees the
            // native object afterwards if this wrapper owns it.
            ON_BezierCage* tmp13 = m_ptr;
            if (tmp13 == null)
                throw new ConstException("OnBezierCage", "Destroy");
            Module1.ON_BezierCage_Destroy(tmp13);
        }

        /// <summary>
        ///   Destroy allocations in this instance; meant to be called in an
        ///   emergency destructor.
        /// </summary>
        public unsafe void EmergencyDestroy() {
            ON_BezierCage* tmp14 = m_ptr;
            if (tmp14 == null)
                throw new ConstException("OnBezierCage", "EmergencyDestroy");
            // Like Destroy, this needs the write pointer and leaves the wrapper's own pointers
            // untouched.
            Module1.ON_BezierCage_EmergencyDestroy(tmp14);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        /// <param name="archive">
        ///    <b>[UInt64*] MIROZO.OpenNURBS.OnBinaryArchive</b>
        /// </param>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool Read(ref OnBinaryArchive archive) {
            // Reading replaces the cage's contents, so it needs write access. The archive is used
            // only through its m_ptr.
            ON_BezierCage* tmp15 = m_ptr;
            if (tmp15 == null)
                throw new ConstException("OnBezierCage", "Read");
            ON_BinaryArchive* tmp16 = archive.m_ptr;
            return Module1.ON_BezierCage_Read(tmp15, tmp16);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        /// <param name="archive">
        ///    <b>[UInt64*] MIROZO.OpenNURBS.OnBinaryArchive</b>
        /// </param>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool Write(ref OnBinaryArchive archive) {
            ON_BinaryArchive* tmp17 = archive.m_ptr;
            // Writing only reads the cage, so the read pointer is enough and read-only wrappers
            // can be saved.
            return Module1.ON_BezierCage_Write(m_cptr, tmp17);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        /// <param name="xform">
        ///    <b>[UInt64*] MIROZO.OpenNURBS.OnXform</b>
        /// </param>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool Transform(IOnXform xform) {
            // The geometry-changing calls Transform, Rotate, Translate and Scale all need the
            // write pointer.
            ON_BezierCage* tmp18 = m_ptr;
            if (tmp18 == null)
                throw new ConstException("OnBezierCage", "Transform");
            ON_Xform* tmp19 = ((OnXform)xform).m_cptr;
            return Module1.ON_BezierCage_Transform(tmp18, tmp19);
        }
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool Rotate(double rotation_angle,
                                  IOn3dVector rotation_axis,
                                  IOn3dPoint rotation_center) {
            ON_BezierCage* tmp21 = m_ptr;
            if (tmp21 == null)
                throw new ConstException("OnBezierCage", "Rotate");
            ON_3dPoint* tmp22;
            ON_3dVector* tmp20 = ((On3dVector)rotation_axis).m_cptr;
            // The center goes through On3dPoint.constPointer, while the axis uses the vector's
            // m_cptr.
            tmp22 = ((On3dPoint)rotation_center).constPointer;
            return Module1.ON_BezierCage_Rotate(tmp21, rotation_angle,
                                                tmp20, tmp22);
        }
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool Rotate(double sin_angle, double cos_angle,
                                  IOn3dVector rotation_axis,
                                  IOn3dPoint rotation_center) {
            ON_BezierCage* tmp24 = m_ptr;
            if (tmp24 == null)
                throw new ConstException("OnBezierCage", "Rotate");
            ON_3dPoint* tmp25;
            ON_3dVector* tmp23 = ((On3dVector)rotation_axis).m_cptr;
            tmp25 = ((On3dPoint)rotation_center).constPointer;
            // Same native entry name as the angle overload, but with the sine and cosine already
            // computed by the caller.
            return Module1.ON_BezierCage_Rotate(tmp24, sin_angle,
                                                cos_angle, tmp23, tmp25);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        /// <param name="translation_vector">
        ///    <b>[UInt64*] MIROZO.OpenNURBS.On3dVector</b>
        /// </param>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool Translate(IOn3dVector translation_vector) {
            ON_BezierCage* tmp26 = m_ptr;
            if (tmp26 == null)
                throw new ConstException("OnBezierCage", "Translate");
            // translation_vector must be an On3dVector for this cast to succeed.
            ON_3dVector* tmp27 = ((On3dVector)translation_vector).m_cptr;
            return Module1.ON_BezierCage_Translate(tmp26, tmp27);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        /// <param name="scale_factor">
        ///    <b>[Double]</b>
        /// </param>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool Scale(double scale_factor) {
            ON_BezierCage* tmp28 = m_ptr;
            if (tmp28 == null)
                throw new ConstException("OnBezierCage", "Scale");
            return Module1.ON_BezierCage_Scale(tmp28, scale_factor);
        }

        /// <returns>
        ///   <p>True if the cv array contains rational control vertices; false
        ///   if they are not present.</p>
        /// </returns>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool IsRational() {
            // Answered by the native object rather than by the raw byte behind m_is_rat.
            return Module1.ON_BezierCage_IsRational(m_cptr);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        /// <param name="side">
        ///    <b>[Int32]</b>
        /// </param>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool IsSingular(int side) {
            // side is forwarded unchanged; its meaning and valid range are decided natively.
            return Module1.ON_BezierCage_IsSingular(m_cptr, side);
        }

        public unsafe int CVSize() {
            return Module1.ON_BezierCage_CVSize(m_cptr);
        }

        /// <param name="dir">
        ///   <b>[Int32]</b>
        /// </param>
        public unsafe int Order(int dir) {
            // Unlike get_m_order, dir gets no managed range check here and goes straight to native
            // code.
            return Module1.ON_BezierCage_Order(m_cptr, dir);
        }

        /// <param name="dir">
        ///   <b>[Int32]</b>
        /// </param>
        public unsafe int Degree(int dir) {
            return Module1.ON_BezierCage_Degree(m_cptr, dir);
        }

        public unsafe OnEnumerations.point_style CVStyle() {
            // The native integer is cast to point_style without checking that it names a defined
            // member.
            return ((OnEnumerations.point_style)Module1.ON_BezierCage_CVStyle(m_cptr));
        }

        /// <param name="i">
        ///   <b>[Int32]</b>
        /// </param>
        /// <param name="j">
        ///   <b>[Int32]</b>
        /// </param>
        /// <param name="k">
        ///   <b>[Int32]</b>
        /// </param>
        public unsafe double Weight(int i, int j, int k) {
            // The three indexes are forwarded without any managed range check.
            return Module1.ON_BezierCage_Weight(m_cptr, i, j, k);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        /// <param name="i">
        ///   <b>[Int32]</b>
        /// </param>
        /// <param name="j">
        ///   <b>[Int32]</b>
        /// </param>
        /// <param name="k">
        ///   <b>[Int32]</b>
        /// </param>
        /// <param name="w">
        ///   <b>[Double]</b>
        /// </param>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool SetWeight(int i, int j, int k, double w) {
            ON_BezierCage* tmp29 = m_ptr;
            if (tmp29 == null)
                throw new ConstException("OnBezierCage", "SetWeight");
            return Module1.ON_BezierCage_SetWeight(tmp29, i, j, k, w);
        }
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool SetCV(int i, int j, int k, IOn4dPoint hpoint) {
            ON_BezierCage* tmp30 = m_ptr;
            if (tmp30 == null)
                throw new ConstException("OnBezierCage", "SetCV");
            // The homogeneous point comes from the wrapper's m_cptr, while the 3D overload below
            // uses constPointer.
            ON_4dPoint* tmp31 = ((On4dPoint)hpoint).m_cptr;
            return Module1.ON_BezierCage_SetCV(tmp30, i, j, k, tmp31);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        /// <param name="i">
        ///   <b>[Int32]</b>
        /// </param>
        /// <param name="j">
        ///   <b>[Int32]</b>
        /// </param>
        /// <param name="k">
        ///   <b>[Int32]</b>
        /// </param>
        /// <param name="point">
        ///    <b>[UInt64*] MIROZO.OpenNURBS.On3dPoint</b>
        /// </param>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool SetCV(int i, int j, int k, IOn3dPoint point) {
            ON_BezierCage* tmp32 = m_ptr;
            if (tmp32 == null)
                throw new ConstException("OnBezierCage", "SetCV");
            ON_3dPoint* tmp33 = ((On3dPoint)point).constPointer;
            return Module1.ON_BezierCage_SetCV(tmp32, i, j, k, tmp33);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        /// <param name="i">
        ///   <b>[Int32]</b>
        /// </param>
        /// <param name="j">
        ///   <b>[Int32]</b>
        /// </param>
        /// <param name="k">
        ///   <b>[Int32]</b>
        /// </param>
        /// <param name="arg4">
        ///    <b>[UInt64*] MIROZO.OpenNURBS.On4dPoint</b>
        /// </param>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool GetCV(int i, int j, int k, ref On4dPoint arg4) {
            // The result is written into arg4's native point through its m_ptr, so arg4 must be a
            // writable instance. ref does not let this method swap in a new object.
            ON_4dPoint* tmp35 = arg4.m_ptr;
            return Module1.ON_BezierCage_GetCV(m_cptr, i, j, k, tmp35);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        /// <param name="i">
        ///   <b>[Int32]</b>
        /// </param>
        /// <param name="j">
        ///   <b>[Int32]</b>
        /// </param>
        /// <param name="k">
        ///   <b>[Int32]</b>
        /// </param>
        /// <param name="arg4">
        ///    <b>[UInt64*] MIROZO.OpenNURBS.On3dPoint</b>
        /// </param>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool GetCV(int i, int j, int k, ref On3dPoint arg4) {
            ON_3dPoint* tmp36 = arg4.m_ptr;
            // Same as the 4D overload: the caller's point must be writable to receive the result.
            return Module1.ON_BezierCage_GetCV(m_cptr, i, j, k, tmp36);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool ZeroCVs() {
            ON_BezierCage* tmp37 = m_ptr;
            if (tmp37 == null)
                throw new ConstException("OnBezierCage", "ZeroCVs");
            // Needs write access because it overwrites the control vertices in place.
            return Module1.ON_BezierCage_ZeroCVs(tmp37);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool MakeRational() {
            ON_BezierCage* tmp38 = m_ptr;
            if (tmp38 == null)
                throw new ConstException("OnBezierCage", "MakeRational");
            // Since the layout properties read raw native memory, m_is_rat and m_cv_stride show
            // whatever this native call changes.
            return Module1.ON_BezierCage_MakeRational(tmp38);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool MakeNonRational() {
            ON_BezierCage* tmp39 = m_ptr;
            if (tmp39 == null)
                throw new ConstException("OnBezierCage", "MakeNonRational");
            // Same as MakeRational, in the other direction.
            return Module1.ON_BezierCage_MakeNonRational(tmp39);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        /// <param name="cv_capacity">
        ///    <b>[Int32]</b>
        /// </param>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool ReserveCVCapacity(int cv_capacity) {
            ON_BezierCage* tmp40 = m_ptr;
            if (tmp40 == null)
                throw new ConstException("OnBezierCage", "ReserveCVCapacity");
            // The capacity is counted in doubles, as m_cv_capacity documents.
            return Module1.ON_BezierCage_ReserveCVCapacity(tmp40,
                                                           cv_capacity);
        }

        /// <summary>
        /// true selects Dispose2, which also suppresses finalization; false selects Dispose3.
        /// </summary>
        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool a) {
            if (a) {
                Dispose2();
            } else {
                Dispose3();
            }
        }

        public void Dispose() {
            Dispose(true);
            System.GC.SuppressFinalize(this);
        }

      public unsafe OnInterval Domain(int arg1)
      {
        // A new OnInterval receives the native result, so each call returns its own object.
        OnInterval rc = new OnInterval();
        Module1.ON_BezierCage_Domain(m_cptr, arg1, rc.m_ptr);
        return rc;
      }

      public unsafe On3dPoint PointAt(IOn3dPoint rst)
      {
        On3dPoint rc = new On3dPoint();
        // A null rst passes a null native pointer instead of throwing here.
        Module1.ON_BezierCage_PointAt(m_cptr, rst == null ? null : ((On3dPoint)rst).constPointer, rc.m_ptr);
        return rc;
      }

      public unsafe On3dPoint PointAt(double r, double s, double t)
      {
        On3dPoint rc = new On3dPoint();
        // The three parameters are passed as separate doubles; a new On3dPoint receives the
        // result.
        Module1.ON_BezierCage_PointAt(m_cptr, r, s, t, rc.m_ptr);
        return rc;
      }
    }

    public partial class OnBezierCageMorph : OnSpaceMorph, IOnBezierCageMorph {
        /// <summary>
        /// Typed pointers to the same native object the base holds as ON_SpaceMorph pointers.
        /// SetPointers and SetNativePointers keep both pairs in step.
        /// </summary>
        internal unsafe ON_BezierCageMorph* m_ptr;
        internal unsafe ON_BezierCageMorph* m_cptr;

        /// <summary>
        /// Allocates storage the size of the native morph, constructs it natively, and adopts it as
        /// writable with delete rights and no owner.
        /// </summary>
        public unsafe OnBezierCageMorph() : this(Module1.ON_BezierCageMorph_New((ON_BezierCageMorph*)Module1.@new((uint)sizeof(ON_BezierCageMorph))), true, null) { }

        internal unsafe OnBezierCageMorph(ON_BezierCageMorph* ptr, object owner) : base((ON_SpaceMorph*)ptr, owner)
        {
          // A read-only borrow: m_ptr stays null, so every mutator on this class throws
          // ConstException.
          m_cptr = ptr;
          m_ptr = null;
        }

        internal unsafe OnBezierCageMorph(ON_BezierCageMorph* ptr, bool handleDelete, object owner) : base((ON_SpaceMorph*)ptr, handleDelete, owner)
        {
          // The base receives the same pointer, delete flag and owner, and this class keeps typed
          // copies.
          m_ptr = ptr;
          m_cptr = ptr;
        }

        internal unsafe void SetPointers(ON_BezierCageMorph* cptr,
                                         ON_BezierCageMorph* ptr) {
            m_cptr = cptr;
            m_ptr = ptr;
            // The base pointers must be updated too, otherwise base-class operations would keep
            // using the old native object.
            base.m_cptr = ((ON_SpaceMorph*)cptr);
            base.m_ptr = ((ON_SpaceMorph*)ptr);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        protected unsafe bool SetNativePointers(System.IntPtr ptr,
                                                [MarshalAs(UnmanagedType.U1)] bool bConstOnly) {
            if (m_cptr == null && m_ptr == null && ptr != System.IntPtr.Zero) {
                m_cptr = (ON_BezierCageMorph*)ptr.ToPointer();
                if (!bConstOnly) {
                    m_ptr = (ON_BezierCageMorph*)ptr.ToPointer();
                }
                // The base receives the same pointer and const choice so both views agree.
                base.SetNativePointers(ptr, bConstOnly);
                return true;
            }
            return false;
        }

        public static unsafe OnBezierCageMorph WrapNativePointer(System.IntPtr ptr,
                                                                 [MarshalAs(UnmanagedType.U1)] bool isConst,
                                                                 [MarshalAs(UnmanagedType.U1)] bool doDelete,
                                                                 object owner) {
            // IntPtr.Zero gives null. Otherwise isConst chooses a read-only borrow or a writable
            // wrap.
            if (ptr == System.IntPtr.Zero) {
                return null;
            }
            if (isConst) {
                return new OnBezierCageMorph(((ON_BezierCageMorph*)ptr.ToPointer()),
                                             owner);
            }
            return new OnBezierCageMorph(((ON_BezierCageMorph*)ptr.ToPointer()),
                                         doDelete, owner);
        }

        public static unsafe OnBezierCageMorph WrapNativePointer(System.IntPtr ptr,
                                                                 [MarshalAs(UnmanagedType.U1)] bool isConst,
                                                                 [MarshalAs(UnmanagedType.U1)] bool doDelete) {
            if (ptr == System.IntPtr.Zero) {
                return null;
            }
            if (isConst) {
                return new OnBezierCageMorph(((ON_BezierCageMorph*)ptr.ToPointer()),
                                             null);
            }
            return new OnBezierCageMorph(((ON_BezierCageMorph*)ptr.ToPointer()),
                                         doDelete, null);
        }

        private unsafe void Dispose2() {
            // Only the typed pointers are cleared here. The caller then runs base.Dispose(true).
            m_ptr = null;
            m_cptr = null;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool Create(IOn3dPoint P0, IOn3dPoint P1, IOn3dPoint P2,
                                  IOn3dPoint P3, int point_countX,
                                  int point_countY, int point_countZ) {
            ON_BezierCageMorph* tmp42 = m_ptr;
            if (tmp42 == null)
                throw new ConstException("OnBezierCageMorph", "Create");
            ON_3dPoint* tmp44, tmp45, tmp46;
            // Each point is cast to On3dPoint and dereferenced, so the native call receives copies
            // of the four points by value.
            ON_3dPoint* tmp41 = ((On3dPoint)P0).constPointer;
            tmp46 = ((On3dPoint)P1).constPointer;
            tmp45 = ((On3dPoint)P2).constPointer;
            tmp44 = ((On3dPoint)P3).constPointer;
            return Module1.ON_BezierCageMorph_Create(tmp42, *tmp41, *tmp46,
                                                     *tmp45, *tmp44,
                                                     point_countX,
                                                     point_countY,
                                                     point_countZ);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        /// <param name="world2unitcube">
        ///    <b>[UInt64*] MIROZO.OpenNURBS.OnXform</b>
        /// </param>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool SetXform(IOnXform world2unitcube) {
            ON_BezierCageMorph* tmp47 = m_ptr;
            if (tmp47 == null)
                throw new ConstException("OnBezierCageMorph", "SetXform");
            ON_Xform* tmp48 = ((OnXform)world2unitcube).m_cptr;
            // The transform is dereferenced and passed to native code by value.
            return Module1.ON_BezierCageMorph_SetXform(tmp47, *tmp48);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool SetBezierCage(ref OnBezierCage unitcube2world) {
            ON_BezierCageMorph* tmp49 = m_ptr;
            if (tmp49 == null)
                throw new ConstException("OnBezierCageMorph", "SetBezierCage");
            // Passes the given cage's write pointer to the native morph.
            ON_BezierCage* tmp50 = unitcube2world.m_ptr;
            return Module1.ON_BezierCageMorph_SetBezierCage(tmp49, tmp50);
        }

        public unsafe IOnXform WorldToUnitCube() {
            // Wraps the native transform with this morph as owner, keeping the morph reachable
            // while the returned OnXform is in use.
            return new OnXform(Module1.ON_BezierCageMorph_WorldToUnitCube(m_cptr),
                               (object)this);
        }

        public unsafe IOnBezierCage BezierCage() {
            // Uses the owner constructor, so the returned cage is read-only: its mutators throw
            // ConstException and disposing it never frees the morph's cage.
            return new OnBezierCage(Module1.ON_BezierCageMorph_BezierCage(m_cptr),
                                    (object)this);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        /// <param name="archive">
        ///    <b>[UInt64*] MIROZO.OpenNURBS.OnBinaryArchive</b>
        /// </param>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool Read(ref OnBinaryArchive archive) {
            ON_BezierCageMorph* tmp51 = m_ptr;
            if (tmp51 == null)
                throw new ConstException("OnBezierCageMorph", "Read");
            ON_BinaryArchive* tmp52 = archive.m_ptr;
            // Needs write access because reading replaces the morph's contents.
            return Module1.ON_BezierCageMorph_Read(tmp51, tmp52);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        /// <param name="archive">
        ///    <b>[UInt64*] MIROZO.OpenNURBS.OnBinaryArchive</b>
        /// </param>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool Write(ref OnBinaryArchive archive) {
            ON_BinaryArchive* tmp53 = archive.m_ptr;
            // Writing only reads the morph, so the read pointer is used.
            return Module1.ON_BezierCageMorph_Write(m_cptr, tmp53);
        }

        /// <returns>
        ///   <b>Boolean</b>
        /// </returns>
        /// <param name="xform">
        ///    <b>[UInt64*] MIROZO.OpenNURBS.OnXform</b>
        /// </param>
        [return: MarshalAs(UnmanagedType.U1)]
        public unsafe bool Transform(IOnXform xform) {
            ON_BezierCageMorph* tmp54 = m_ptr;
            if (tmp54 == null)
                throw new ConstException("OnBezierCageMorph", "Transform");
            ON_Xform* tmp55 = ((OnXform)xform).m_cptr;
            // xform must be an OnXform for this cast to succeed.
            return Module1.ON_BezierCageMorph_Transform(tmp54, tmp55);
        }

        /// <summary>
        /// The finally makes base disposal run even if clearing the typed pointers throws. For
        /// false, only the base runs and m_ptr and m_cptr stay set.
        /// </summary>
        protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool a) {
            if (a) {
                try {
                    Dispose2();
                } finally {
                    base.Dispose(true);
                }
            } else {
                base.Dispose(false);
            }
        }

      public unsafe On3dPoint MorphPoint(IOn3dPoint point)
      {
        On3dPoint rc = new On3dPoint();
        // A null point is passed as a null native pointer. The morphed result goes into a new
        // On3dPoint.
        Module1.ON_BezierCageMorph_MorphPoint(m_cptr, point == null ? null : ((On3dPoint)point).constPointer, rc.m_ptr);
        return rc;
      }
    }
}
