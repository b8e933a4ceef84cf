/*
 * Wraps a native ON_MappingTag in a managed class that holds two raw pointers into unmanaged
 * memory: m_cptr for reads and m_ptr for writes. A wrapper is mutable when m_ptr is set and
 * read-only when m_ptr is null. In the read-only case, each setter and mutating method throws
 * ConstException, while getters and const calls still go through m_cptr. Fields are reached at
 * fixed byte offsets from the pointer, and the nested transform is handed out as a wrapper that
 * points into this tag and names it as owner. Disposal deletes the native memory only when
 * m_bDoDelete is set and m_ptr is non-null.
 */
using System;
using System.Runtime.InteropServices;
namespace MIROZO.OpenNURBS {

public class OnMappingTag: IOnMappingTag, IDisposable
{
    /// <summary>
    /// Writable pointer; null means the wrapper is read-only, and every mutating member checks it
    /// before touching memory.
    /// </summary>
    internal unsafe ON_MappingTag* m_ptr;
    /// <summary>
    /// Read pointer used by getters and const native calls; it is set whenever the wrapper refers
    /// to memory, whether read-only or mutable.
    /// </summary>
    internal unsafe ON_MappingTag* m_cptr;

    /// <summary>
    /// Object whose memory this wrapper points into, if any; holding the reference keeps that
    /// object reachable for the GC while this wrapper is alive.
    /// </summary>
    internal object m_pOwnerObject;



    /// <summary>
    /// When true, cleanup passes m_ptr to Module1.delete; wrappers built over memory held elsewhere
    /// leave it false.
    /// </summary>
    internal bool m_bDoDelete;

    public
    unsafe OnMappingTag() {
        // Owns what it allocates. If ON_MappingTag_New throws, _OnCleanUp_result is still 0 and
        // the finally block deletes the block from Module1.@new; on success it becomes 1 and the
        // block is kept. If @new returns null, both pointers stay null.
        m_bDoDelete = true;
        { int _OnCleanUp_result = 0;
            { ON_MappingTag* _tmp = ((ON_MappingTag*) Module1.@new( 152 )); try {
            m_ptr = (_tmp != null ? (m_cptr = Module1.ON_MappingTag_New(_tmp)) : null); _OnCleanUp_result = 1; } finally { if ( _OnCleanUp_result == 0 ) Module1.delete(_tmp); } } }
    }

    /// <summary>
    /// Leaves both pointers null and m_bDoDelete false, so a derived class can attach memory later
    /// through SetNativePointers.
    /// </summary>
    protected
    unsafe OnMappingTag(ValueType s) { m_ptr = null; m_cptr = null; }

    /// <summary>
    /// Read-only, non-owning view: m_ptr stays null, so every setter and mutating method throws
    /// ConstException and cleanup never deletes.
    /// </summary>
    internal
    unsafe OnMappingTag(ON_MappingTag* ptr, object owner) {
        m_cptr = ptr;
        m_ptr = null;
        m_bDoDelete = false;
        m_pOwnerObject = owner;
    }

    /// <summary>
    /// Mutable view over one pointer; handleDelete decides whether cleanup deletes the memory.
    /// </summary>
    internal
    unsafe OnMappingTag(ON_MappingTag* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete) {
        m_bDoDelete = handleDelete;
        m_ptr = ptr;
        m_cptr = ptr;
        m_pOwnerObject = null;
    }

    internal
    unsafe OnMappingTag(ON_MappingTag* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner) {
        m_bDoDelete = handleDelete;
        m_ptr = ptr;
        m_cptr = ptr;
        m_pOwnerObject = owner;
    }

    /// <summary>
    /// After this call, cleanup no longer deletes the memory, and both pointers are kept as they
    /// are.
    /// </summary>
    virtual internal void ReleaseOwnership() { m_bDoDelete = false; }

    /// <summary>
    /// Sets both pointers directly without touching the delete flag; passing a null ptr makes the
    /// wrapper read-only.
    /// </summary>
    internal
    unsafe void SetPointers(ON_MappingTag* cptr, ON_MappingTag* ptr) { m_cptr = cptr; m_ptr = ptr; }

    protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on) { m_bDoDelete = on; }

    /// <summary>
    /// Attaches memory only to an empty wrapper: both pointers must be null and ptr non-zero, or it
    /// returns false and changes nothing. Example: an empty wrapper given a non-zero ptr with
    /// bConstOnly true gets m_cptr set and m_ptr null, then returns true; a second call returns
    /// false.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    protected
    unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly) {
        if(((IntPtr) m_cptr) == IntPtr.Zero && ((IntPtr) m_ptr) == IntPtr.Zero && ptr != IntPtr.Zero) {
            m_cptr = ((ON_MappingTag*) ptr.ToPointer());
            if(bConstOnly == false) m_ptr = ((ON_MappingTag*) ptr.ToPointer());
            return true;
        }
        return false;
    }

    protected void SetOwnerReference(object owner) { m_pOwnerObject = owner; }

    /// <summary>
    /// Exposes the read pointer, so it is non-zero for read-only and mutable wrappers alike, and
    /// zero after disposal.
    /// </summary>
    public
    unsafe IntPtr InternalPointer { get{ IntPtr rc = new IntPtr(m_cptr); return rc; } }

    /// <summary>
    /// Deletes only when a writable pointer and the delete flag are both present, and skips the
    /// delete while Module1.g_InShutDown is set. The flag and pointers are then cleared either way,
    /// so a second call does nothing.
    /// </summary>
    private
    unsafe void OnCleanUp() {
        ON_MappingTag* ptr = m_ptr;
        if(ptr != null && m_bDoDelete) {
            if(Module1.g_InShutDown == false) Module1.delete(ptr);
        }
        m_bDoDelete = false;
        m_ptr = null;
        m_cptr = null;
        GC.SuppressFinalize(this);
    }

    /// <summary>
    /// Same steps as OnCleanUp, but leaves the object's finalization registration alone.
    /// </summary>
    private
    unsafe void OnCleanUpNoFinalization() {
        ON_MappingTag* ptr = m_ptr;
        if(ptr != null && m_bDoDelete) {
            if(Module1.g_InShutDown == false) Module1.delete(ptr);
        }
        m_bDoDelete = false;
        m_ptr = null;
        m_cptr = null;
    }

    /// <summary>
    /// Returns null for a zero pointer. With isConst set, doDelete is ignored: the
    /// result never deletes but keeps the owner reference.
    /// </summary>
    public static
    unsafe OnMappingTag WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner) {
        if(ptr == IntPtr.Zero) return null;
        if(isConst) return new OnMappingTag((ON_MappingTag*) ptr.ToPointer(), owner);
        return new OnMappingTag((ON_MappingTag*) ptr.ToPointer(), doDelete, owner);
    }

    public static
    unsafe OnMappingTag WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete) {
        if(ptr == IntPtr.Zero) return null;
        if(isConst) return new OnMappingTag((ON_MappingTag*) ptr.ToPointer(), null);
        return new OnMappingTag((ON_MappingTag*) ptr.ToPointer(), doDelete, null);
    }

    #region Methods
    /// <summary>
    /// Read through m_cptr, so it works on read-only wrappers; CopyFromON_UUID is given the start
    /// of the tag.
    /// </summary>
    public
    unsafe Guid m_mapping_id {
        get {
            Guid rc = Module1.CopyFromON_UUID((_GUID*) m_cptr);
            return rc;
        }
    }

    /// <summary>
    /// Stored as a uint at byte offset 20; the setter writes through m_ptr and throws
    /// ConstException on a read-only wrapper.
    /// </summary>
    public
    unsafe UInt32 m_mapping_crc {
        get {
            uint rc = *((uint*) ((byte*) m_cptr + 20));
            return rc;
        }
        set {
            ON_MappingTag* tmp = m_ptr;
            if(tmp == null) throw new ConstException("OnMappingTag", "property_m_mapping_crc");
            *((uint*) ((byte*) tmp + 20)) = value;
        }
    }

    /// <summary>
    /// The interface form always returns a read-only OnXform, even when this wrapper is mutable.
    /// </summary>
    unsafe IOnXform IOnMappingTag.m_mesh_xform {
        get {
            OnXform rc = new OnXform((ON_Xform*) ((byte*) m_cptr + 24), this);
            return rc;
        }
    }

    /// <summary>
    /// Returns a wrapper pointing 24 bytes into this tag, so it shares this memory and never
    /// deletes it. It is read-only when this wrapper is, otherwise writable, and it names this
    /// wrapper as owner.
    /// </summary>
    public
    unsafe OnXform m_mesh_xform {
        get {
            ON_MappingTag* tmp = m_ptr;
            OnXform rc;
            if(tmp == null) rc = new OnXform((ON_Xform*) ((byte*) m_cptr + 24), this);
            else rc = new OnXform((ON_Xform*) ((byte*) tmp + 24), false, this);
            return rc;
        }
    }

    /// <summary>
    /// Stored as an int at offset 16 and cast to and from the enum without range checks, so any int
    /// found in memory comes back as an enum value.
    /// </summary>
    public
    unsafe IOnTextureMapping.TYPE m_mapping_type {
        get {
            IOnTextureMapping.TYPE rc = (MIROZO.OpenNURBS.IOnTextureMapping.TYPE) (*((int*) ((byte*) m_cptr + 16)));
            return rc;
        }
        set {
            ON_MappingTag* tmp = m_ptr;
            if(tmp == null) throw new ConstException("OnMappingTag", "property_m_mapping_type");
            *((int*) ((byte*) tmp + 16)) = ((int) value);
        }
    }

    /// <summary>
    /// Needs a mutable wrapper; the reset itself is done by ON_MappingTag_Default.
    /// </summary>
    public
    unsafe void Default() {
        ON_MappingTag* tmp = m_ptr;
        if(tmp == null) throw new ConstException("OnMappingTag", "Default");
        Module1.ON_MappingTag_Default(tmp);
    }

    /// <summary>
    /// Uses m_cptr, so it works on read-only wrappers; arg1 is never reassigned, and only its m_ptr
    /// is passed to the native call.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public
    unsafe bool Write(ref OnBinaryArchive arg1) {
        ON_BinaryArchive* _a1 = arg1.m_ptr;
        bool rc = Module1.ON_MappingTag_Write(m_cptr, _a1);
        return rc;
    }

    /// <summary>
    /// Unlike Write, it needs a mutable wrapper; it returns the native call's result as is.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public
    unsafe bool Read(ref OnBinaryArchive arg1) {
        ON_MappingTag* tmp = m_ptr;
        if(tmp == null) throw new ConstException("OnMappingTag", "Read");
        ON_BinaryArchive* _a1 = arg1.m_ptr;
        bool rc = Module1.ON_MappingTag_Read(tmp, _a1);
        return rc;
    }

    public
    unsafe void Dump(ref OnTextLog arg1) { Module1.ON_MappingTag_Dump(m_cptr, arg1.m_ptr); }

    /// <summary>
    /// xform must be an OnXform, or the cast throws InvalidCastException; only its read pointer is
    /// passed, so a read-only transform is accepted.
    /// </summary>
    public
    unsafe void Transform(IOnXform xform) {
        ON_MappingTag* tmp = m_ptr;
        if(tmp == null) throw new ConstException("OnMappingTag", "Transform");
        OnXform cast = (OnXform) xform;
        Module1.ON_MappingTag_Transform(tmp, cast.m_cptr);
    }

    /// <summary>
    /// Same rules as Transform: mapping must be an OnTextureMapping, and only its read pointer is
    /// used.
    /// </summary>
    public
    unsafe void Set(IOnTextureMapping mapping) {
        ON_MappingTag* tmp = m_ptr;
        if(tmp == null) throw new ConstException("OnMappingTag", "Set");
        OnTextureMapping cast = (OnTextureMapping) mapping;
        Module1.ON_MappingTag_Set(tmp, cast.m_cptr);
    }

    public
    unsafe void SetDefaultSurfaceParameterMappingTag() {
        ON_MappingTag* tmp = m_ptr;
        if(tmp == null) throw new ConstException("OnMappingTag", "SetDefaultSurfaceParameterMappingTag");
        Module1.ON_MappingTag_SetDefaultSurfaceParameterMappingTag(tmp);
    }

    /// <summary>
    /// The shorter overloads pass true for each flag they omit, so this one compares id, CRC and
    /// transform; other must be an OnMappingTag.
    /// </summary>
    public
    unsafe Int32 Compare(IOnMappingTag other) {
        OnMappingTag cast1 = (OnMappingTag) other;
        Int32 rc = Module1.ON_MappingTag_Compare(m_cptr, cast1.m_cptr, true, true, true);
        return rc;
    }

    public
    unsafe Int32 Compare(IOnMappingTag other, [MarshalAs(UnmanagedType.U1)] bool bCompareId) {
        OnMappingTag cast1 = (OnMappingTag) other;
        Int32 rc = Module1.ON_MappingTag_Compare(m_cptr, cast1.m_cptr, bCompareId, true, true);
        return rc;
    }

    public
    unsafe Int32 Compare(IOnMappingTag other, [MarshalAs(UnmanagedType.U1)] bool bCompareId, [MarshalAs(UnmanagedType.U1)] bool bCompareCRC) {
        OnMappingTag cast1 = (OnMappingTag) other;
        Int32 rc = Module1.ON_MappingTag_Compare(m_cptr, cast1.m_cptr, bCompareId, bCompareCRC, true);
        return rc;
    }

    public
    unsafe Int32 Compare(IOnMappingTag other, [MarshalAs(UnmanagedType.U1)] bool bCompareId, [MarshalAs(UnmanagedType.U1)] bool bCompareCRC, [MarshalAs(UnmanagedType.U1)] bool bCompareXform) {
        OnMappingTag cast1 = (OnMappingTag) other;
        Int32 rc = Module1.ON_MappingTag_Compare(m_cptr, cast1.m_cptr, bCompareId, bCompareCRC, bCompareXform);
        return rc;
    }

    /// <summary>
    /// Both queries go through m_cptr and so work on read-only wrappers.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public
    unsafe bool IsSet() { bool rc = Module1.ON_MappingTag_IsSet(m_cptr); return rc; }

    [return: MarshalAs(UnmanagedType.U1)]
    public
    unsafe bool IsDefaultSurfaceParameterMapping() { bool rc = Module1.ON_MappingTag_IsDefaultSurfaceParameterMapping(m_cptr); return rc; }
    #endregion Methods

    //IDisposable implementation...

    protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing) { if(disposing) { OnCleanUp(); } else { OnCleanUpNoFinalization(); } }

    /// <summary>
    /// Cleanup clears both pointers, so the wrapper must not be used afterwards; calling Dispose
    /// again does nothing.
    /// </summary>
    public
    void Dispose() { Dispose(true); GC.SuppressFinalize(this); }
}
}
