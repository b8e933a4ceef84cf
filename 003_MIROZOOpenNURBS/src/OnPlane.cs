/*
 * Wraps a native plane so managed code can build it from points, vectors or a normal, read its
 * frame, and move, rotate or flip it. Like the other wrappers it keeps a read pointer (m_cptr) and
 * a write pointer (m_ptr). Mutating methods check m_ptr first and throw ConstException when it is
 * null, while queries go through m_cptr and so also work on read-only views. Field accessors and
 * Get* methods return child wrappers that name this plane as owner. PointAt, IsoLine and the first
 * ClosestPointTo return new objects that own their own memory.
 */
namespace MIROZO.OpenNURBS
{
  using System;

  using System.Security;
  
  
  public class OnPlane : IOnPlane, System.IDisposable
  {
    internal unsafe ON_Plane* m_ptr;
    internal unsafe ON_Plane* m_cptr;
    internal object m_pOwnerObject;
    internal bool m_bDoDelete;
    /// <summary>
    /// Each argument is cast to the concrete On3dPoint before anything is allocated. A null
    /// argument or a different IOn3dPoint implementation therefore throws before any native memory
    /// exists.
    /// </summary>
    public unsafe OnPlane(IOn3dPoint origin, IOn3dPoint x_point, IOn3dPoint y_point)
    {
      m_bDoDelete = true;
      ON_Plane* tempm_ptr;
      ON_Plane* tempm_cptr;
      ON_3dPoint* arg1_ConstPtrCast;
      ON_3dPoint* arg2_ConstPtrCast;
      ON_3dPoint* arg3_ConstPtrCast;
      bool bConstructed = false;
      
      arg1_ConstPtrCast = ((MIROZO.OpenNURBS.On3dPoint)origin).constPointer;
      
      arg2_ConstPtrCast = ((MIROZO.OpenNURBS.On3dPoint)x_point).constPointer;
      
      arg3_ConstPtrCast = ((MIROZO.OpenNURBS.On3dPoint)y_point).constPointer;
      
      // Allocates raw memory and then constructs the plane in place. The wrapper keeps the pointer
      // that the native constructor returns.
      tempm_ptr = (ON_Plane*)Native.@new((uint)(sizeof (ON_Plane)));
      try
      {
      {
      {
            if((ON_Plane*)tempm_ptr != (ON_Plane*)0) {
              
              tempm_cptr = Native.ON_Plane_ctor(tempm_ptr, arg1_ConstPtrCast, arg2_ConstPtrCast, arg3_ConstPtrCast);
            } else {
              tempm_cptr = (ON_Plane*)0;
            }
            bConstructed = true;
      }
      }
      }
      finally
      {
        // Frees the raw allocation only when the native constructor threw. On success the wrapper
        // owns the memory, because m_bDoDelete was set to true at the top.
        if(!bConstructed) {
          Native.delete(tempm_ptr);
        }
      }
      
      m_ptr = tempm_cptr;
      m_cptr = tempm_cptr;
    }
    /// <summary>
    /// Points are passed via constPointer and vectors via m_cptr, so read-only argument wrappers
    /// are accepted.
    /// </summary>
    public unsafe OnPlane(IOn3dPoint origin, IOn3dVector x_dir, IOn3dVector y_dir)
    {
      m_bDoDelete = true;
      ON_Plane* tempm_ptr;
      ON_Plane* tempm_cptr;
      ON_3dPoint* arg1_ConstPtrCast;
      ON_3dVector* arg2_ConstPtrCast;
      ON_3dVector* arg3_ConstPtrCast;
      bool bConstructed = false;
      
      arg1_ConstPtrCast = ((MIROZO.OpenNURBS.On3dPoint)origin).constPointer;
      
      arg2_ConstPtrCast = ((MIROZO.OpenNURBS.On3dVector)x_dir).m_cptr;
      
      arg3_ConstPtrCast = ((MIROZO.OpenNURBS.On3dVector)y_dir).m_cptr;
      
      tempm_ptr = (ON_Plane*)Native.@new((uint)(sizeof (ON_Plane)));
      try
      {
      {
      {
            if((ON_Plane*)tempm_ptr != (ON_Plane*)0) {
              
              tempm_cptr = Native.ON_Plane_ctor(tempm_ptr, arg1_ConstPtrCast, arg2_ConstPtrCast, arg3_ConstPtrCast);
            } else {
              tempm_cptr = (ON_Plane*)0;
            }
            bConstructed = true;
      }
      }
      }
      finally
      {
        if(!bConstructed) {
          Native.delete(tempm_ptr);
        }
      }
      
      m_ptr = tempm_cptr;
      m_cptr = tempm_cptr;
    }
    /// <summary>
    /// Same allocation and cleanup sequence as above, built from an origin and a normal.
    /// </summary>
    public unsafe OnPlane(IOn3dPoint origin, IOn3dVector normal)
    {
      m_bDoDelete = true;
      ON_Plane* tempm_ptr;
      ON_Plane* tempm_cptr;
      ON_3dPoint* arg1_ConstPtrCast;
      ON_3dVector* arg2_ConstPtrCast;
      bool bConstructed = false;
      
      arg1_ConstPtrCast = ((MIROZO.OpenNURBS.On3dPoint)origin).constPointer;
      
      arg2_ConstPtrCast = ((MIROZO.OpenNURBS.On3dVector)normal).m_cptr;
      
      tempm_ptr = (ON_Plane*)Native.@new((uint)(sizeof (ON_Plane)));
      try
      {
      {
      {
            if((ON_Plane*)tempm_ptr != (ON_Plane*)0) {
              
              tempm_cptr = Native.ON_Plane_ctor(tempm_ptr, arg1_ConstPtrCast, arg2_ConstPtrCast);
            } else {
              tempm_cptr = (ON_Plane*)0;
            }
            bConstructed = true;
      }
      }
      }
      finally
      {
        if(!bConstructed) {
          Native.delete(tempm_ptr);
        }
      }
      
      m_ptr = tempm_cptr;
      m_cptr = tempm_cptr;
    }
    /// <summary>
    /// Default construction follows the same sequence. A null allocation leaves an empty read-only
    /// wrapper rather than throwing.
    /// </summary>
    public unsafe OnPlane()
    {
      m_bDoDelete = true;
      ON_Plane* tempm_ptr;
      ON_Plane* tempm_cptr;
      bool bConstructed = false;
      
      tempm_ptr = (ON_Plane*)Native.@new((uint)(sizeof (ON_Plane)));
      try
      {
      {
      {
            if((ON_Plane*)tempm_ptr != (ON_Plane*)0) {
              
              tempm_cptr = Native.ON_Plane_ctor(tempm_ptr);
            } else {
              tempm_cptr = (ON_Plane*)0;
            }
            bConstructed = true;
      }
      }
      }
      finally
      {
        if(!bConstructed) {
          Native.delete(tempm_ptr);
        }
      }
      
      m_ptr = tempm_cptr;
      m_cptr = tempm_cptr;
    }
    /// <summary>
    /// Leaves both pointers null and m_bDoDelete false, so nothing is freed until a derived class
    /// attaches memory.
    /// </summary>
    protected unsafe OnPlane(System.ValueType s)
    {
      m_ptr = null;
      m_cptr = null;
    }
    
    /// <summary>
    /// Read-only, non-deleting view: m_ptr stays null, so every mutating method throws
    /// ConstException.
    /// </summary>
    internal unsafe OnPlane(ON_Plane* ptr, object owner)
    {
      this.m_cptr = ptr;
      this.m_ptr = (ON_Plane*)0;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }
    
    /// <summary>
    /// Writable view with no owner reference. It frees the plane on dispose only when handleDelete
    /// is true.
    /// </summary>
    internal unsafe OnPlane(ON_Plane* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      this.m_cptr = ptr;
      m_pOwnerObject = null;
      
    }
    
    internal unsafe OnPlane(ON_Plane* ptr, bool handleDelete, object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      this.m_cptr = ptr;
      m_pOwnerObject = owner;
    }
    internal virtual void ReleaseOwnership() {
      m_bDoDelete = false;
    }
    
    internal unsafe void SetPointers(ON_Plane *cptr, ON_Plane *ptr) {
      m_ptr = ptr;
      m_cptr = cptr;
    }
    protected void SetDoDeleteFlag(bool on)
    {
      m_bDoDelete = on;
    }
    /// <summary>
    /// Attaches memory only to a wrapper that is still empty and only for a nonzero pointer; it
    /// returns false otherwise.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      // only set the pointers if this object hasn't been initialized yet
      if( (ON_Plane*)0 == m_cptr && (ON_Plane*)0 == m_ptr && ptr!=IntPtr.Zero ) {
        m_cptr = (ON_Plane*)ptr.ToPointer();
        // With bConstOnly the wrapper becomes read-only and still never deletes, since m_bDoDelete
        // is left unchanged.
        if( !bConstOnly )
          m_ptr  = (ON_Plane*)ptr.ToPointer();
        return true;
      }
      return false;
    }
    
    protected void SetOwnerReference(object owner)
    {
      m_pOwnerObject = owner;
    }
    
    /// <summary>
    /// Based on m_cptr, so read-only views report a real address.
    /// </summary>
    public unsafe IntPtr InternalPointer {
      get {
        IntPtr ptr = new IntPtr(this.m_cptr);
        return ptr;
      }
    }
    
    /// <summary>
    /// Runs the native destructor before releasing the memory, and only for a writable pointer this
    /// wrapper owns. Clearing the state afterwards makes repeated Dispose calls harmless.
    /// </summary>
    unsafe void non_auto_deleting_dispose() {
      ON_Plane* ptrToDelete = this.m_ptr;
      if(ptrToDelete != (ON_Plane*)0 && this.m_bDoDelete == true) {
        // While the native side shuts down nothing is freed, but the pointers are still cleared.
        if(!Native.g_InShutDown) {
          Native.ON_Plane_destructor(ptrToDelete);
          Native.delete(ptrToDelete);
        }
      }
      this.m_bDoDelete = false;
      this.m_ptr = (ON_Plane*)0;
      this.m_cptr = (ON_Plane*)0;
      GC.SuppressFinalize(this);
    }
    
    unsafe void non_auto_deleting_destructor() {
      ON_Plane* ptrToDelete = this.m_ptr;
      if(ptrToDelete != (ON_Plane*)0 && this.m_bDoDelete == true) {
        if(!Native.g_InShutDown) {
          Native.ON_Plane_destructor(ptrToDelete);
          Native.delete(ptrToDelete);
        }
      }
      this.m_bDoDelete = false;
      this.m_ptr = (ON_Plane*)0;
      this.m_cptr = (ON_Plane*)0;
    }
    
    /// <summary>
    /// A zero ptr gives null. With isConst the wrapper is read-only and never deletes, doDelete is
    /// ignored and owner is kept alive.
    /// </summary>
    public static unsafe OnPlane WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if( ptr == IntPtr.Zero )
        return null;
      if( isConst )
        return new OnPlane((ON_Plane*)ptr.ToPointer(), owner);
      return new OnPlane((ON_Plane*)ptr.ToPointer(), doDelete, owner);
    }
    /// <summary>
    /// Without an owner argument, no reference to a containing object is kept.
    /// </summary>
    public static unsafe OnPlane WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if( ptr == IntPtr.Zero )
        return null;
      if( isConst )
        return new OnPlane((ON_Plane*)ptr.ToPointer(), null);
      return new OnPlane((ON_Plane*)ptr.ToPointer(), doDelete, null);
    }

      /// <summary>
      /// Interface accessors always give a read-only child, even when this plane is writable.
      /// </summary>
      unsafe IOn3dPoint IOnPlane.origin {
      get {
        return new On3dPoint((ON_3dPoint*)((byte*)this.m_cptr + 0), this);
      }
    }
    /// <summary>
    /// The child is writable only when this plane is. It is created with handleDelete false,
    /// because the memory belongs to this plane's block.
    /// </summary>
    public unsafe On3dPoint origin {
      get {
        ON_Plane* tmpThis = this.m_ptr;
        if( (ON_Plane*)0 == tmpThis )
          return new On3dPoint((ON_3dPoint*)((byte*)this.m_cptr + 0), this);
        return new On3dPoint((ON_3dPoint*)((byte*)tmpThis + 0), false, this);
      }
    }
      /// <summary>
      /// Each axis starts 24 bytes after the previous field. For a plane at address A, xaxis reads
      /// A+24, yaxis A+48 and zaxis A+72.
      /// </summary>
      unsafe IOn3dVector IOnPlane.xaxis {
      get {
        return new On3dVector((ON_3dVector*)((byte*)this.m_cptr + 24), this);
      }
    }
    public unsafe On3dVector xaxis {
      get {
        ON_Plane* tmpThis = this.m_ptr;
        if( (ON_Plane*)0 == tmpThis )
          return new On3dVector((ON_3dVector*)((byte*)this.m_cptr + 24), this);
        return new On3dVector((ON_3dVector*)((byte*)tmpThis + 24), false, this);
      }
    }
      unsafe IOn3dVector IOnPlane.yaxis {
      get {
        return new On3dVector((ON_3dVector*)((byte*)this.m_cptr + 48), this);
      }
    }
    public unsafe On3dVector yaxis {
      get {
        ON_Plane* tmpThis = this.m_ptr;
        if( (ON_Plane*)0 == tmpThis )
          return new On3dVector((ON_3dVector*)((byte*)this.m_cptr + 48), this);
        return new On3dVector((ON_3dVector*)((byte*)tmpThis + 48), false, this);
      }
    }
      unsafe IOn3dVector IOnPlane.zaxis {
      get {
        return new On3dVector((ON_3dVector*)((byte*)this.m_cptr + 72), this);
      }
    }
    public unsafe On3dVector zaxis {
      get {
        ON_Plane* tmpThis = this.m_ptr;
        if( (ON_Plane*)0 == tmpThis )
          return new On3dVector((ON_3dVector*)((byte*)this.m_cptr + 72), this);
        return new On3dVector((ON_3dVector*)((byte*)tmpThis + 72), false, this);
      }
    }
      /// <summary>
      /// The embedded plane equation starts at byte offset 96. Writes through the writable child
      /// change the stored equation directly.
      /// </summary>
      unsafe IOnPlaneEquation IOnPlane.plane_equation {
      get {
        return new OnPlaneEquation((ON_PlaneEquation*)((byte*)this.m_cptr + 96), this);
      }
    }
    public unsafe OnPlaneEquation plane_equation {
      get {
        ON_Plane* tmpThis = this.m_ptr;
        if( (ON_Plane*)0 == tmpThis )
          return new OnPlaneEquation((ON_PlaneEquation*)((byte*)this.m_cptr + 96), this);
        return new OnPlaneEquation((ON_PlaneEquation*)((byte*)tmpThis + 96), false, this);
      }
    }
    
    
    /// <summary>
    /// Two null operands compare equal, and one null operand gives false. Otherwise arg2 is cast to
    /// OnPlane, so any other IOnPlane implementation throws InvalidCastException. The native
    /// comparison receives both read pointers.
    /// </summary>
    public static unsafe bool operator==(OnPlane arg1, IOnPlane arg2)
    {
       if( ((object)arg1)==null )
       {
         if(arg2==null) return true;
         return false;
       }
       if( arg2==null ) 
         return false; 
      ON_Plane* arg2_ConstPtrCast;
      
      arg2_ConstPtrCast = ((MIROZO.OpenNURBS.OnPlane)arg2).m_cptr;
      
      bool rc = Native.ON_Plane_op_binary_eq(arg1.m_cptr, arg2_ConstPtrCast);
      return rc; 
    }
    /// <summary>
    /// Negation of operator==, so it has the same null and cast behaviour.
    /// </summary>
    public static bool operator!=(OnPlane arg1, IOnPlane arg2)
    {
      bool rc = (arg1==arg2)?false:true;
      return rc; 
    }
    /// <summary>
    /// The read-only check runs before the arguments are cast. A read-only plane therefore throws
    /// ConstException even when the arguments are invalid.
    /// </summary>
    public unsafe bool CreateFromNormal(IOn3dPoint origin, IOn3dVector normal)
    {
      ON_Plane* tmpThis = this.m_ptr;
      if( (ON_Plane*)0 == tmpThis )
      {
        throw new MIROZO.OpenNURBS.ConstException("OnPlane", "CreateFromNormal");
      }
      ON_3dPoint* arg1_ConstPtrCast;
      ON_3dVector* arg2_ConstPtrCast;
      
      arg1_ConstPtrCast = ((MIROZO.OpenNURBS.On3dPoint)origin).constPointer;
      
      arg2_ConstPtrCast = ((MIROZO.OpenNURBS.On3dVector)normal).m_cptr;
      
      // The native result is passed through unchanged; a false return is not turned into an
      // exception.
      bool rc = Native.ON_Plane_CreateFromNormal(tmpThis, arg1_ConstPtrCast, arg2_ConstPtrCast);
      return rc; 
    }
    /// <summary>
    /// Rebuilds this plane in place from an origin and two direction vectors, with the same
    /// read-only check and argument casts as the constructor that takes those types.
    /// </summary>
    public unsafe bool CreateFromFrame(IOn3dPoint origin, IOn3dVector x_dir, IOn3dVector y_dir)
    {
      ON_Plane* tmpThis = this.m_ptr;
      if( (ON_Plane*)0 == tmpThis )
      {
        throw new MIROZO.OpenNURBS.ConstException("OnPlane", "CreateFromFrame");
      }
      ON_3dPoint* arg1_ConstPtrCast;
      ON_3dVector* arg2_ConstPtrCast;
      ON_3dVector* arg3_ConstPtrCast;
      
      arg1_ConstPtrCast = ((MIROZO.OpenNURBS.On3dPoint)origin).constPointer;
      
      arg2_ConstPtrCast = ((MIROZO.OpenNURBS.On3dVector)x_dir).m_cptr;
      
      arg3_ConstPtrCast = ((MIROZO.OpenNURBS.On3dVector)y_dir).m_cptr;
      
      bool rc = Native.ON_Plane_CreateFromFrame(tmpThis, arg1_ConstPtrCast, arg2_ConstPtrCast, arg3_ConstPtrCast);
      return rc; 
    }
    /// <summary>
    /// Three points define the plane; all three are read through constPointer.
    /// </summary>
    public unsafe bool CreateFromPoints(IOn3dPoint origin, IOn3dPoint point_on_x, IOn3dPoint point_on)
    {
      ON_Plane* tmpThis = this.m_ptr;
      if( (ON_Plane*)0 == tmpThis )
      {
        throw new MIROZO.OpenNURBS.ConstException("OnPlane", "CreateFromPoints");
      }
      ON_3dPoint* arg1_ConstPtrCast;
      ON_3dPoint* arg2_ConstPtrCast;
      ON_3dPoint* arg3_ConstPtrCast;
      
      arg1_ConstPtrCast = ((MIROZO.OpenNURBS.On3dPoint)origin).constPointer;
      
      arg2_ConstPtrCast = ((MIROZO.OpenNURBS.On3dPoint)point_on_x).constPointer;
      
      arg3_ConstPtrCast = ((MIROZO.OpenNURBS.On3dPoint)point_on).constPointer;
      
      bool rc = Native.ON_Plane_CreateFromPoints(tmpThis, arg1_ConstPtrCast, arg2_ConstPtrCast, arg3_ConstPtrCast);
      return rc; 
    }
    /// <summary>
    /// Uses the read pointer, so this check also works on read-only views.
    /// </summary>
    public unsafe bool IsValid()
    {
      bool rc = Native.ON_Plane_IsValid(this.m_cptr);
      return rc; 
    }
    /// <summary>
    /// Wraps the native return pointer read-only and names this plane as owner, so the plane stays
    /// referenced while the result is used.
    /// </summary>
    public unsafe IOn3dPoint GetOrigin()
    {
      return new On3dPoint(Native.ON_Plane_GetOrigin(this.m_cptr), this);
    }
    public unsafe IOn3dVector GetXaxis()
    {
      return new On3dVector(Native.ON_Plane_GetXaxis(this.m_cptr), this);
    }
    public unsafe IOn3dVector GetYaxis()
    {
      return new On3dVector(Native.ON_Plane_GetYaxis(this.m_cptr), this);
    }
    public unsafe IOn3dVector Normal()
    {
      return new On3dVector(Native.ON_Plane_Normal(this.m_cptr), this);
    }
    /// <summary>
    /// Mutates only through m_ptr, so a read-only view throws before the origin is cast.
    /// </summary>
    public unsafe void SetOrigin(IOn3dPoint origin)
    {
      ON_Plane* tmpThis = this.m_ptr;
      if( (ON_Plane*)0 == tmpThis )
      {
        throw new MIROZO.OpenNURBS.ConstException("OnPlane", "SetOrigin");
      }
      MIROZO.OpenNURBS.On3dPoint tmpThis_0 = (MIROZO.OpenNURBS.On3dPoint)origin;
      
      Native.ON_Plane_SetOrigin(tmpThis, tmpThis_0.constPointer);
    }
    /// <summary>
    /// Query through m_cptr, so it works on read-only views. A null point throws during the
    /// cast-and-read step.
    /// </summary>
    public unsafe double DistanceTo(IOn3dPoint point)
    {
      ON_3dPoint* arg1_ConstPtrCast;
      
      arg1_ConstPtrCast = ((MIROZO.OpenNURBS.On3dPoint)point).constPointer;
      
      double rc = Native.ON_Plane_DistanceTo(this.m_cptr, arg1_ConstPtrCast);
      return rc; 
    }
    /// <summary>
    /// Needs a writable plane, because the native call writes into this plane.
    /// </summary>
    public unsafe bool UpdateEquation()
    {
      ON_Plane* tmpThis = this.m_ptr;
      if( (ON_Plane*)0 == tmpThis )
      {
        throw new MIROZO.OpenNURBS.ConstException("OnPlane", "UpdateEquation");
      }
      bool rc = Native.ON_Plane_UpdateEquation(tmpThis);
      return rc; 
    }
    public unsafe bool Transform(IOnXform xform)
    {
      ON_Plane* tmpThis = this.m_ptr;
      if( (ON_Plane*)0 == tmpThis )
      {
        throw new MIROZO.OpenNURBS.ConstException("OnPlane", "Transform");
      }
      ON_Xform* arg1_ConstPtrCast;
      
      // Only a concrete OnXform is accepted; its read pointer is passed.
      arg1_ConstPtrCast = ((MIROZO.OpenNURBS.OnXform)xform).m_cptr;
      
      bool rc = Native.ON_Plane_Transform(tmpThis, arg1_ConstPtrCast);
      return rc; 
    }
    public unsafe bool Morph(IOnSpaceMorph morph)
    {
      ON_Plane* tmpThis = this.m_ptr;
      if( (ON_Plane*)0 == tmpThis )
      {
        throw new MIROZO.OpenNURBS.ConstException("OnPlane", "Morph");
      }
      ON_SpaceMorph* arg1_ConstPtrCast;
      
      // Only a concrete OnSpaceMorph is accepted; its read pointer is passed.
      arg1_ConstPtrCast = ((MIROZO.OpenNURBS.OnSpaceMorph)morph).m_cptr;
      
      bool rc = Native.ON_Plane_Morph(tmpThis, arg1_ConstPtrCast);
      return rc; 
    }
    public unsafe bool SwapCoordinates(int i, int j)
    {
      ON_Plane* tmpThis = this.m_ptr;
      if( (ON_Plane*)0 == tmpThis )
      {
        throw new MIROZO.OpenNURBS.ConstException("OnPlane", "SwapCoordinates");
      }
      // i and j are forwarded without any range check on the managed side.
      bool rc = Native.ON_Plane_SwapCoordinates(tmpThis, i, j);
      return rc; 
    }
    /// <summary>
    /// Angle form, rotating about an axis through center. The overloads without a center pass only
    /// the axis.
    /// </summary>
    public unsafe bool Rotate(double angle, IOn3dVector axis, IOn3dPoint center)
    {
      ON_Plane* tmpThis = this.m_ptr;
      if( (ON_Plane*)0 == tmpThis )
      {
        throw new MIROZO.OpenNURBS.ConstException("OnPlane", "Rotate");
      }
      ON_3dVector* arg2_ConstPtrCast;
      ON_3dPoint* arg3_ConstPtrCast;
      
      arg2_ConstPtrCast = ((MIROZO.OpenNURBS.On3dVector)axis).m_cptr;
      
      arg3_ConstPtrCast = ((MIROZO.OpenNURBS.On3dPoint)center).constPointer;
      
      bool rc = Native.ON_Plane_Rotate(tmpThis, angle, arg2_ConstPtrCast, arg3_ConstPtrCast);
      return rc; 
    }
    /// <summary>
    /// Takes the sine and cosine directly instead of an angle, for callers that already have both
    /// values.
    /// </summary>
    public unsafe bool Rotate(double sin_angle, double cos_angle, IOn3dVector axis, IOn3dPoint center)
    {
      ON_Plane* tmpThis = this.m_ptr;
      if( (ON_Plane*)0 == tmpThis )
      {
        throw new MIROZO.OpenNURBS.ConstException("OnPlane", "Rotate");
      }
      ON_3dVector* arg3_ConstPtrCast;
      ON_3dPoint* arg4_ConstPtrCast;
      
      arg3_ConstPtrCast = ((MIROZO.OpenNURBS.On3dVector)axis).m_cptr;
      
      arg4_ConstPtrCast = ((MIROZO.OpenNURBS.On3dPoint)center).constPointer;
      
      bool rc = Native.ON_Plane_Rotate(tmpThis, sin_angle, cos_angle, arg3_ConstPtrCast, arg4_ConstPtrCast);
      return rc; 
    }
    public unsafe bool Rotate(double angle, IOn3dVector axis)
    {
      ON_Plane* tmpThis = this.m_ptr;
      if( (ON_Plane*)0 == tmpThis )
      {
        throw new MIROZO.OpenNURBS.ConstException("OnPlane", "Rotate");
      }
      ON_3dVector* arg2_ConstPtrCast;
      
      arg2_ConstPtrCast = ((MIROZO.OpenNURBS.On3dVector)axis).m_cptr;
      
      bool rc = Native.ON_Plane_Rotate(tmpThis, angle, arg2_ConstPtrCast);
      return rc; 
    }
    public unsafe bool Rotate(double sin_angle, double cos_angle, IOn3dVector axis)
    {
      ON_Plane* tmpThis = this.m_ptr;
      if( (ON_Plane*)0 == tmpThis )
      {
        throw new MIROZO.OpenNURBS.ConstException("OnPlane", "Rotate");
      }
      ON_3dVector* arg3_ConstPtrCast;
      
      arg3_ConstPtrCast = ((MIROZO.OpenNURBS.On3dVector)axis).m_cptr;
      
      bool rc = Native.ON_Plane_Rotate(tmpThis, sin_angle, cos_angle, arg3_ConstPtrCast);
      return rc; 
    }
    /// <summary>
    /// Shifts the plane in place by delta. A read-only view throws first.
    /// </summary>
    public unsafe bool Translate(IOn3dVector delta)
    {
      ON_Plane* tmpThis = this.m_ptr;
      if( (ON_Plane*)0 == tmpThis )
      {
        throw new MIROZO.OpenNURBS.ConstException("OnPlane", "Translate");
      }
      ON_3dVector* arg1_ConstPtrCast;
      
      arg1_ConstPtrCast = ((MIROZO.OpenNURBS.On3dVector)delta).m_cptr;
      
      bool rc = Native.ON_Plane_Translate(tmpThis, arg1_ConstPtrCast);
      return rc; 
    }
    /// <summary>
    /// Flips this plane in place; needs a writable plane.
    /// </summary>
    public unsafe bool Flip()
    {
      ON_Plane* tmpThis = this.m_ptr;
      if( (ON_Plane*)0 == tmpThis )
      {
        throw new MIROZO.OpenNURBS.ConstException("OnPlane", "Flip");
      }
      bool rc = Native.ON_Plane_Flip(tmpThis);
      return rc; 
    }
    
    protected virtual void Dispose(bool bDisposing) {
      if(bDisposing) {
        non_auto_deleting_dispose();
      } else {
        non_auto_deleting_destructor();
      }
    }
    
    /// <summary>
    /// Dispose(true) already suppresses finalization, so the extra call here changes nothing.
    /// </summary>
    public void Dispose()
    {
      Dispose(true);
      GC.SuppressFinalize(this);
    }

    /// <summary>
    /// Allocates a new owning On3dPoint and has the native call write the result into its write
    /// pointer. The caller gets an independent point and should dispose it.
    /// </summary>
    public unsafe On3dPoint PointAt(double u, double v, double w)
    {
      On3dPoint rc = new On3dPoint();
      Native.ON_Plane_PointAt(m_cptr, u, v, w, rc.m_ptr);
      return rc;
    }

    /// <summary>
    /// Same as the overload above, with two parameters.
    /// </summary>
    public unsafe On3dPoint PointAt(double u, double v)
    {
      On3dPoint rc = new On3dPoint();
      Native.ON_Plane_PointAt(m_cptr, u, v, rc.m_ptr);
      return rc;
    }

    /// <summary>
    /// The result is a new owning OnLine filled by the native call; dir and c are forwarded
    /// unchecked.
    /// </summary>
    public unsafe OnLine IsoLine(int dir, double c)
    {
      OnLine rc = new OnLine();
      Native.ON_Plane_IsoLine(m_cptr, dir, c, rc.m_ptr);
      return rc;
    }

    public unsafe bool GetDistanceToBoundingBox(IOnBoundingBox box, ref double min, ref double max)
    {
      // A null box is passed as a null native pointer. The results come back through min and max,
      // and the return value is the native success flag.
      return Native.ON_Plane_GetDistanceToBoundingBox(m_cptr, box == null ? null : ((OnBoundingBox)box).m_cptr, ref min, ref max);
    }

    public unsafe On3dPoint ClosestPointTo(IOn3dPoint point)
    {
      On3dPoint rc = new On3dPoint();
      // Unlike the mutating methods, a null point here becomes a null native pointer instead of
      // throwing. The closest point is written into a new owning On3dPoint.
      Native.ON_Plane_ClosestPointTo(m_cptr, point == null ? null : ((On3dPoint)point).constPointer, rc.m_ptr);
      return rc;
    }

    public unsafe bool ClosestPointTo(IOn3dPoint world_point, ref double u, ref double v)
    {
      // Returns the native success flag and writes the plane parameters through u and v. A null
      // world_point is passed as a null pointer.
      return Native.ON_Plane_ClosestPointTo(m_cptr, world_point == null ? null : ((On3dPoint)world_point).constPointer, ref u, ref v);
    }
  }
}
