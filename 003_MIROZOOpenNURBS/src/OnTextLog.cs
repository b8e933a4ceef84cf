using System;
using System.Runtime.InteropServices;
using System.IO;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// ON_TextLog is the base class for printing information about
  /// openNURBS objects.
  /// </summary>
  public partial class OnTextLog : IOnTextLog, IDisposable
  {
    /// <summary>
    /// Printing, indent changes and the &lt;&lt; operators use m_ptr, so a const wrapper cannot
    /// write to the log.
    /// </summary>
    internal unsafe ON_TextLog* m_ptr; // Modifiable
    internal unsafe ON_TextLog* m_cptr; // Const

    /// <param name="fp">
    /// (output) 
    /// file the text is printed to.
    /// </param>
    /// constructor for creating a new native instance of the object
    public unsafe OnTextLog(OnFileHandle fp) {
      m_bDoDelete = true;
      // The native log writes to the file of fp; fp must stay open while this log is in use.
      ON_TextLog* rc = ON_TextLog_New(fp.m_ptr);
      m_ptr = rc;
      m_cptr = rc;
    }
    public unsafe OnTextLog(TextWriter log_destination) {
      m_bDoDelete = true;
      // The native log sends output to log_destination, so the writer must outlive this log.
      Native_ON_TextLog* rc = ON_TextLog_New(log_destination);
      m_ptr = (ON_TextLog*)rc;
      m_cptr = (ON_TextLog*)rc;
    }
    public unsafe OnTextLog() {
      m_bDoDelete = true;
      // The parameterless log writes to Console.Out.
      Native_ON_TextLog* rc = ON_TextLog_New(Console.Out);
      m_ptr = (ON_TextLog*)rc;
      m_cptr = (ON_TextLog*)rc;
    }

    // owner of the object (could be an opennurbs object or another .NET class object)
    internal object m_pOwnerObject;

    // memory management flag
    internal bool m_bDoDelete;

    /// <summary>
    /// Leaves both pointers null so a derived class can attach a native object later through
    /// SetNativePointers.
    /// </summary>
    protected unsafe OnTextLog(System.ValueType _st) { m_ptr = null; m_cptr = null; }

    // Constructs a new .NET interface instance that wraps a native object
    internal unsafe OnTextLog(ON_TextLog* ptr, object owner) { m_cptr = ptr; m_ptr = null; m_bDoDelete = false; m_pOwnerObject = owner; }

    // Constructs a new .NET interface instance that wraps a native
    // object.  The handleDelete flag indicates if the native opennurbs object will
    // be destroyed when the .NET instance of than wrapper is destroyed.
    internal unsafe OnTextLog(ON_TextLog* ptr, bool handleDelete) {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal unsafe OnTextLog(ON_TextLog* ptr, bool handleDelete, object owner) {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// After this, disposing the wrapper leaves the native log alive.
    /// </summary>
    internal virtual void ReleaseOwnership() { m_bDoDelete = false; }

    internal unsafe void SetPointers(ON_TextLog* cptr, ON_TextLog* ptr) { m_cptr = cptr; m_ptr = ptr; }

    protected void SetDoDeleteFlag(bool on) { m_bDoDelete = on; }

    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      // Binds only once, and only to a non-zero pointer; otherwise returns false.
      if (null == m_cptr && null == m_ptr && ptr != IntPtr.Zero)
      {
        m_cptr = (ON_TextLog*)ptr.ToPointer();
        if (!bConstOnly)
          m_ptr = (ON_TextLog*)ptr.ToPointer();
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(object owner) { m_pOwnerObject = owner; }

    /// <summary>
    /// The internal const instance pointer.
    /// </summary>
    public unsafe IntPtr InternalPointer { get { return new IntPtr(m_cptr); } }

    ~OnTextLog() { Dispose(false); } // destructor is called by garbage collector

    public static unsafe OnTextLog WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner) {
      if (ptr == IntPtr.Zero) { return null; }
      // A const wrapper never owns the native log, so doDelete is ignored.
      if (isConst) { return new OnTextLog((ON_TextLog*)ptr.ToPointer(), owner); }
      return new OnTextLog((ON_TextLog*)ptr.ToPointer(), doDelete, owner);
    }

    public static unsafe OnTextLog WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete) {
      if (ptr == IntPtr.Zero) { return null; }
      if (isConst) { return new OnTextLog((ON_TextLog*)ptr.ToPointer(), null); }
      return new OnTextLog((ON_TextLog*)ptr.ToPointer(), doDelete, null);
    }
    
    /// <summary>
    /// increase indent level
    /// </summary>

    public unsafe void PushIndent() {
      ON_TextLog* p = m_ptr;
      if (null == p) { throw new ConstException("OnTextLog", "PushIndent"); }
      // Indent changes need m_ptr and apply to lines printed afterwards; each PushIndent should be
      // matched by a PopIndent.
      ON_TextLog_PushIndent(p);
    }

    /// <summary>
    /// decrease indent level
    /// </summary>

    public unsafe void PopIndent() {
      ON_TextLog* p = m_ptr;
      if (null == p) { throw new ConstException("OnTextLog", "PopIndent"); }
      ON_TextLog_PopIndent(p);
    }

    /// <summary>
    /// get the current indent size
    /// </summary>

    public unsafe int IndentSize() {
      // Reads through m_cptr, so a const wrapper can query the indent size.
      return ON_TextLog_IndentSize(m_cptr);
    }

    /// <summary>
    /// set the current indent size
    /// </summary>

    public unsafe void SetIndentSize(int arg1) {
      ON_TextLog* p = m_ptr;
      if (null == p) { throw new ConstException("OnTextLog", "SetIndentSize"); }
      ON_TextLog_SetIndentSize(p, arg1);
    }

    /// <summary>
    /// print text representation of object
    /// </summary>

    public unsafe void Print(IOnMatrix arg1) {
      ON_TextLog* p = m_ptr;
      if (null == p) { throw new ConstException("OnTextLog", "Print"); }
      // The cast throws InvalidCastException if arg1 implements the interface but is not an
      // OnMatrix; the Print overloads below follow the same rule.
      OnMatrix arg_arg1 = (OnMatrix)arg1;
      // Passes only the matrix; the trailing null and 0 fill the remaining native arguments.
      ON_TextLog_Print(p, arg_arg1.m_cptr, null, 0);
    }

    /// <summary>
    /// print text representation of array of 3d points
    /// </summary>

    public unsafe void Print(IOn3dPointArray arg1) {
      ON_TextLog* p = m_ptr;
      if (null == p) { throw new ConstException("OnTextLog", "Print"); }
      On3dPointArray arg_arg1 = (On3dPointArray)arg1;
      // The trailing 0 fills the last native argument; only the array itself comes from the
      // caller.
      ON_TextLog_Print(p, arg_arg1.m_cptr, 0);
    }

    /// <summary>
    /// print text representation of object
    /// </summary>

    public unsafe void Print(IOnCOMPONENT_INDEX arg1) {
      ON_TextLog* p = m_ptr;
      if (null == p) { throw new ConstException("OnTextLog", "Print"); }
      OnCOMPONENT_INDEX arg_arg1 = (OnCOMPONENT_INDEX)arg1;
      ON_TextLog_Print(p, arg_arg1.m_cptr);
    }

    /// <summary>
    /// print text representation of object
    /// </summary>

    public unsafe void Print(IOnXform arg1) {
      ON_TextLog* p = m_ptr;
      if (null == p) { throw new ConstException("OnTextLog", "Print"); }
      OnXform arg_arg1 = (OnXform)arg1;
      ON_TextLog_Print(p, arg_arg1.m_cptr);
    }

    /// <summary>
    /// print text representation of object
    /// </summary>

    public unsafe void Print(IOn3dVector arg1) {
      ON_TextLog* p = m_ptr;
      if (null == p) { throw new ConstException("OnTextLog", "Print"); }
      On3dVector arg_arg1 = (On3dVector)arg1;
      ON_TextLog_Print(p, arg_arg1.m_cptr);
    }

    /// <summary>
    /// print text representation of object
    /// </summary>

    public unsafe void Print(IOn2dVector arg1) {
      ON_TextLog* p = m_ptr;
      if (null == p) { throw new ConstException("OnTextLog", "Print"); }
      On2dVector arg_arg1 = (On2dVector)arg1;
      ON_TextLog_Print(p, arg_arg1.m_cptr);
    }

    /// <summary>
    /// print text representation of object
    /// </summary>

    public unsafe void Print(IOn4dPoint arg1) {
      ON_TextLog* p = m_ptr;
      if (null == p) { throw new ConstException("OnTextLog", "Print"); }
      On4dPoint arg_arg1 = (On4dPoint)arg1;
      ON_TextLog_Print(p, arg_arg1.m_cptr);
    }

    /// <summary>
    /// print text representation of object
    /// </summary>

    public unsafe void Print(IOn3dPoint arg1) {
      ON_TextLog* p = m_ptr;
      if (null == p) { throw new ConstException("OnTextLog", "Print"); }
      On3dPoint arg_arg1 = (On3dPoint)arg1;
      // On3dPoint exposes its native data as constPointer rather than m_cptr.
      ON_TextLog_Print(p, arg_arg1.constPointer);
    }

    /// <summary>
    /// print text representation of object
    /// </summary>

    public unsafe void Print(IOn2dPoint arg1) {
      ON_TextLog* p = m_ptr;
      if (null == p) { throw new ConstException("OnTextLog", "Print"); }
      On2dPoint arg_arg1 = (On2dPoint)arg1;
      ON_TextLog_Print(p, arg_arg1.m_cptr);
    }

    /// <summary>
    /// print text representation of object
    /// </summary>

    public unsafe void Print(double arg1) {
      ON_TextLog* p = m_ptr;
      if (null == p) { throw new ConstException("OnTextLog", "Print"); }
      ON_TextLog_Print(p, arg1);
    }

    /// <summary>
    /// print text representation of object
    /// </summary>

    public unsafe void Print(float arg1) {
      ON_TextLog* p = m_ptr;
      if (null == p) { throw new ConstException("OnTextLog", "Print"); }
      ON_TextLog_Print(p, arg1);
    }

    /// <summary>
    /// print red, green, blue (RGB) text representation of object
    /// </summary>

    public unsafe void PrintRGB(IOnColor arg1) {
      ON_TextLog* p = m_ptr;
      if (null == p) { throw new ConstException("OnTextLog", "PrintRGB"); }
      OnColor arg_arg1 = (OnColor)arg1;
      ON_TextLog_PrintRGB(p, arg_arg1.m_cptr);
    }

    /// <summary>
    /// print string with newline
    /// </summary>

    public void PrintLine(string s) {
      string str;
      // Null and empty both print a bare newline, so PrintLine(null) does not throw.
      if (String.IsNullOrEmpty(s))
      {
        // The line ending is Environment.NewLine, so output follows the platform's convention.
        str = Environment.NewLine;
      }
      else
      {
        str = s + Environment.NewLine;
      }
      PrintString(str);
    }

    unsafe void PrintString(string s) {
      ON_TextLog* p = m_ptr;
      if (null == p) { throw new ConstException("OnTextLog", "PrintString"); }
      ON_TextLog_Print(p, s);
    }

    public unsafe void GetDoubleFormat(ref string arg1) { arg1 = ON_TextLog_GetDoubleFormat(m_cptr); }

    public unsafe void GetFloatFormat(ref string arg1) { arg1 = ON_TextLog_GetFloatFormat(m_cptr); }

    /// <summary>
    ///print newline
    /// </summary>
    public void PrintLine()
    {
      string  str = Environment.NewLine;
      PrintString(str);
    }

    /// <summary>
    /// print text representation of object
    /// </summary>

    public static unsafe OnTextLog operator <<( OnTextLog arg1, IOnXform arg2 ) { OnXform arg_arg2 = (OnXform)arg2; ON_TextLog_op_LeftShift(arg1.m_ptr, arg_arg2.m_cptr); return arg1; } 

    /// <summary>
    /// print text representation of object
    /// </summary>

    public static unsafe OnTextLog operator <<( OnTextLog arg1, IOn3dVector arg2 ) { On3dVector arg_arg2 = (On3dVector)arg2; ON_TextLog_op_LeftShift(arg1.m_ptr, arg_arg2.m_cptr); return arg1; } 

    /// <summary>
    /// print text representation of object
    /// </summary>

    public static unsafe OnTextLog operator <<( OnTextLog arg1, IOn2dVector arg2 ) { On2dVector arg_arg2 = (On2dVector)arg2; ON_TextLog_op_LeftShift(arg1.m_ptr, arg_arg2.m_cptr); return arg1; } 

    /// <summary>
    /// print text representation of object
    /// </summary>

    public static unsafe OnTextLog operator <<( OnTextLog arg1, IOn4dPoint arg2 ) { On4dPoint arg_arg2 = (On4dPoint)arg2; ON_TextLog_op_LeftShift(arg1.m_ptr, arg_arg2.m_cptr); return arg1; } 

    /// <summary>
    /// print text representation of object
    /// </summary>

    public static unsafe OnTextLog operator <<( OnTextLog arg1, IOn3dPoint arg2 ) { On3dPoint arg_arg2 = (On3dPoint)arg2; ON_TextLog_op_LeftShift(arg1.m_ptr, arg_arg2.constPointer); return arg1; } 

    /// <summary>
    /// print text representation of object
    /// </summary>

    public static unsafe OnTextLog operator <<( OnTextLog arg1, IOn2dPoint arg2 ) { On2dPoint arg_arg2 = (On2dPoint)arg2; ON_TextLog_op_LeftShift(arg1.m_ptr, arg_arg2.m_cptr); return arg1; } 

    /// <summary>
    /// print text representation of object
    /// </summary>

    public static unsafe OnTextLog operator <<( OnTextLog arg1, double arg2 ) { ON_TextLog_op_LeftShift(arg1.m_ptr, arg2); return arg1; } 

    /// <summary>
    /// print text representation of object
    /// </summary>

    public static unsafe OnTextLog operator <<( OnTextLog arg1, float arg2 ) { ON_TextLog_op_LeftShift(arg1.m_ptr, arg2); return arg1; } 

    /// <summary>
    /// print text representation of object
    /// </summary>

    public static unsafe OnTextLog operator <<( OnTextLog arg1, int arg2 ) { ON_TextLog_op_LeftShift(arg1.m_ptr, arg2); return arg1; } 

    /// <summary>
    /// print text representation of object
    /// </summary>

    public static unsafe OnTextLog operator <<( OnTextLog arg1, short arg2 ) { ON_TextLog_op_LeftShift(arg1.m_ptr, arg2); return arg1; } 

    /// <summary>
    /// print text representation of object
    /// </summary>

    public static unsafe OnTextLog operator <<( OnTextLog arg1, sbyte arg2 ) { ON_TextLog_op_LeftShift(arg1.m_ptr, arg2); return arg1; }

    private void ReleaseOnDispose()
    {
      ReleaseOnFinalize();
      GC.SuppressFinalize(this);
    }

    private unsafe void ReleaseOnFinalize()
    {
      ON_TextLog* ptr = m_ptr;
      if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
      {
        Module1.ON_TextLog_Delete(ptr);
      }
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// Both paths release the native log; only the disposing path may also touch other managed
    /// objects.
    /// </summary>
    protected virtual void Dispose(bool disposing) { if (disposing) { ReleaseOnDispose(); } else { ReleaseOnFinalize(); } } 

    /// <summary>
    /// Suppressing finalization after an explicit Dispose stops the destructor from releasing the
    /// native log a second time.
    /// </summary>
    public void Dispose() { Dispose(true); GC.SuppressFinalize(this); }
  }
}
