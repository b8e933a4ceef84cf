/*
 * Wraps a native ON_TextureCoordinates with the same two-pointer scheme as the mapping tag
 * wrapper: m_cptr for reads and m_ptr for writes, with a null m_ptr meaning read-only and making
 * setters throw ConstException. The allocating constructors own their memory, while
 * WrapNativePointer and the internal constructors wrap memory held elsewhere. The tag, dimension
 * and point array are reached at fixed positions from the pointer. The tag and array are returned
 * as wrappers that share this memory and name this object as owner. Cleanup of owned memory runs
 * ON_TextureCoordinates_OnCleanUp before the delete.
 */
using System;
using System.Runtime.InteropServices;
namespace MIROZO.OpenNURBS {

public class OnTextureCoordinates: IOnTextureCoordinates, IDisposable
{
    internal unsafe ON_TextureCoordinates* m_ptr;
    internal unsafe ON_TextureCoordinates* m_cptr;

    internal object m_pOwnerObject;



    internal bool m_bDoDelete;

    public
    unsafe OnTextureCoordinates() {
        // Owns what it allocates. If ON_TextureCoordinates_New throws, _OnCleanUp_result stays 0
        // and the finally block deletes the raw block; if @new returns null, both pointers stay
        // null.
        m_bDoDelete = true;
        { int _OnCleanUp_result = 0;
            { ON_TextureCoordinates* _tmp = ((ON_TextureCoordinates*) Module1.@new( 176 )); try {
            m_ptr = (_tmp != null ? (m_cptr = Module1.ON_TextureCoordinates_New(_tmp)) : null); _OnCleanUp_result = 1; } finally { if ( _OnCleanUp_result == 0 ) Module1.delete(_tmp); } } }
    }

    /// <summary>
    /// other must be an OnTextureCoordinates. Its read pointer goes to the two-argument
    /// ON_TextureCoordinates_New, so a read-only source can be copied, and failures are handled as
    /// in the default constructor.
    /// </summary>
    public
    unsafe OnTextureCoordinates(IOnTextureCoordinates other) {
        OnTextureCoordinates cast1 = (OnTextureCoordinates) other;
        m_bDoDelete = true;
        { ON_TextureCoordinates* _mc2 = cast1.m_cptr;
        { int _OnCleanUp_result = 0;
            { ON_TextureCoordinates* _tmp = ((ON_TextureCoordinates*) Module1.@new( 176 )); try {
            m_ptr = (_tmp != null ? (m_cptr = Module1.ON_TextureCoordinates_New(_tmp, _mc2)) : null); _OnCleanUp_result = 1; } finally { if ( _OnCleanUp_result == 0 ) Module1.delete(_tmp); } } } }
    }

    protected
    unsafe OnTextureCoordinates(ValueType s) { m_ptr = null; m_cptr = null; }

    /// <summary>
    /// Read-only view: m_ptr is null and the wrapper never deletes.
    /// </summary>
    internal
    unsafe OnTextureCoordinates(ON_TextureCoordinates* ptr, object owner) {
        m_cptr = ptr;
        m_ptr = null;
        m_bDoDelete = false;
        m_pOwnerObject = owner;
    }

    internal
    unsafe OnTextureCoordinates(ON_TextureCoordinates* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete) {
        m_bDoDelete = handleDelete;
        m_ptr = ptr;
        m_cptr = ptr;
        m_pOwnerObject = null;
    }

    internal
    unsafe OnTextureCoordinates(ON_TextureCoordinates* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner) {
        m_bDoDelete = handleDelete;
        m_ptr = ptr;
        m_cptr = ptr;
        m_pOwnerObject = owner;
    }

    /// <summary>
    /// Stops cleanup from deleting; the pointers stay set.
    /// </summary>
    virtual internal void ReleaseOwnership() { m_bDoDelete = false; }

    internal
    unsafe void SetPointers(ON_TextureCoordinates* cptr, ON_TextureCoordinates* ptr) { m_cptr = cptr; m_ptr = ptr; }

    protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on) { m_bDoDelete = on; }

    /// <summary>
    /// Succeeds only when both pointers are null and ptr is non-zero; with bConstOnly true, the
    /// memory is attached read-only.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    protected
    unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly) {
        if(((IntPtr) m_cptr) == IntPtr.Zero && ((IntPtr) m_ptr) == IntPtr.Zero && ptr != IntPtr.Zero) {
            m_cptr = ((ON_TextureCoordinates*) ptr.ToPointer());
            if(bConstOnly == false) m_ptr = ((ON_TextureCoordinates*) ptr.ToPointer());
            return true;
        }
        return false;
    }

    protected void SetOwnerReference(object owner) { m_pOwnerObject = owner; }

    public
    unsafe IntPtr InternalPointer { get{ IntPtr rc = new IntPtr(m_cptr); return rc; } }

    /// <summary>
    /// Owned memory gets ON_TextureCoordinates_OnCleanUp and then Module1.delete, in that order.
    /// Both are skipped during shutdown, but the pointers are cleared either way.
    /// </summary>
    private
    unsafe void OnCleanUp() {
        ON_TextureCoordinates* ptr = m_ptr;
        if(ptr != null && m_bDoDelete) {
            if(Module1.g_InShutDown == false) {
                Module1.ON_TextureCoordinates_OnCleanUp(ptr);
                Module1.delete(ptr);
            }
        }
        m_bDoDelete = false;
        m_ptr = null;
        m_cptr = null;
        GC.SuppressFinalize(this);
    }

    private
    unsafe void OnCleanUpNoFinalization() {
        ON_TextureCoordinates* ptr = m_ptr;
        if(ptr != null && m_bDoDelete) {
            if(Module1.g_InShutDown == false) {
                Module1.ON_TextureCoordinates_OnCleanUp(ptr);
                Module1.delete(ptr);
            }
        }
        m_bDoDelete = false;
        m_ptr = null;
        m_cptr = null;
    }

    /// <summary>
    /// Returns null for a zero ptr; with isConst true, it yields a non-deleting read-only wrapper
    /// and ignores doDelete.
    /// </summary>
    public static
    unsafe OnTextureCoordinates WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner) {
        if(ptr == IntPtr.Zero) return null;
        if(isConst) return new OnTextureCoordinates((ON_TextureCoordinates*) ptr.ToPointer(), owner);
        return new OnTextureCoordinates((ON_TextureCoordinates*) ptr.ToPointer(), doDelete, owner);
    }

    /// <summary>
    /// Same as the overload above, but with no owner, so the result holds no reference to any
    /// owning object.
    /// </summary>
    public static
    unsafe OnTextureCoordinates WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete) {
        if(ptr == IntPtr.Zero) return null;
        if(isConst) return new OnTextureCoordinates((ON_TextureCoordinates*) ptr.ToPointer(), null);
        return new OnTextureCoordinates((ON_TextureCoordinates*) ptr.ToPointer(), doDelete, null);
    }

    /// <summary>
    /// The tag wrapper reuses this object's own pointer uncast by any offset, so the tag sits at
    /// the start of the coordinates. The interface form is always read-only.
    /// </summary>
    unsafe IOnMappingTag IOnTextureCoordinates.m_tag {
        get {
            OnMappingTag rc = new OnMappingTag((ON_MappingTag*) m_cptr, this);
            return rc;
        }
    }

    /// <summary>
    /// Mutable when this wrapper is, but never deleting, since the memory belongs to this object.
    /// </summary>
    public
    unsafe OnMappingTag m_tag {
        get {
            ON_TextureCoordinates* tmp = m_ptr;
            OnMappingTag rc;
            if(tmp == null) rc = new OnMappingTag((ON_MappingTag*) m_cptr, this);
            else rc = new OnMappingTag((ON_MappingTag*) tmp, false, this);
            return rc;
        }
    }

    /// <summary>
    /// Stored as an int at offset 152; the setter requires a mutable wrapper.
    /// </summary>
    public
    unsafe Int32 m_dim {
        get {
            int rc = *((int*) ((byte*) m_cptr + 152));
            return rc;
        }
        set {
            ON_TextureCoordinates* tmp = m_ptr;
            if(tmp == null) throw new ConstException("OnTextureCoordinates", "property_m_dim");
            *((int*) ((byte*) tmp + 152)) = value;
        }
    }

    /// <summary>
    /// Array wrapper pointing 156 bytes in; the interface form is always read-only.
    /// </summary>
    unsafe IArrayOn3fPoint IOnTextureCoordinates.m_T {
        get {
            ArrayOn3fPoint rc = new ArrayOn3fPoint((NativePoint3fArray*) ((byte*) m_cptr + 156), this);
            return rc;
        }
    }

    /// <summary>
    /// Shares this object's memory: it is writable and non-deleting when this wrapper is mutable,
    /// and read-only otherwise.
    /// </summary>
    public
    unsafe ArrayOn3fPoint m_T {
        get {
            ON_TextureCoordinates* tmp = m_ptr;
            ArrayOn3fPoint rc;
            if(tmp == null) rc = new ArrayOn3fPoint((NativePoint3fArray*) ((byte*) m_cptr + 156), this);
            else rc = new ArrayOn3fPoint((NativePoint3fArray*) ((byte*) tmp + 156), false, this);
            return rc;
        }
    }

    //IDisposable implementation...

    protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing) { if(disposing) { OnCleanUp(); } else { OnCleanUpNoFinalization(); } }

    /// <summary>
    /// Cleanup clears both pointers, so a second Dispose does nothing.
    /// </summary>
    public
    void Dispose() { Dispose(true); GC.SuppressFinalize(this); }
}
}
