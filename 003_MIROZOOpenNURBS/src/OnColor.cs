/*
 * Wraps a native ON_Color value for managed callers using two pointers to the same native object:
 * m_cptr for every read and m_ptr for every write. A wrapper whose m_ptr is null is read-only, and
 * its setters throw ConstException. The public constructors allocate 4 native bytes, construct the
 * colour in place and own the result. The internal constructors and WrapNativePointer adopt an
 * existing pointer, with or without ownership. Conversions, channel and HSV getters and
 * comparisons all read through m_cptr, and Dispose frees the colour only when this wrapper owns it
 * and the module is not shutting down.
 */
using System;
using System.Drawing;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
    public class OnColor : IOnColor, IDisposable
    {
        /// <summary>
        /// Writable pointer, null for a const wrapper. It is also the only pointer DestroyNative
        /// and ReleaseNative free, so a const wrapper never releases memory.
        /// </summary>
        internal unsafe ON_Color* m_ptr;
        /// <summary>
        /// Read pointer used by every getter, conversion and comparison. It equals m_ptr except in
        /// const wrappers, where m_ptr is null.
        /// </summary>
        internal unsafe ON_Color* m_cptr;
        /// <summary>
        /// Holds a managed reference to the object passed as owner, which keeps that object
        /// reachable for as long as this wrapper is reachable.
        /// </summary>
        internal object m_pOwnerObject;
        /// <summary>
        /// True when disposal must delete the native colour. Public constructors set it; the
        /// pointer-adopting constructors take it from the caller or leave it false.
        /// </summary>
        internal bool m_bDoDelete;

        /// <summary>
        /// Example: Color.FromArgb(128, 10, 20, 30) passes red 10, green 20, blue 30 and alpha 255
        /// - 128 = 127 to the native constructor.
        /// </summary>
        public unsafe OnColor(ref System.Drawing.Color color)
        {
            this.m_bDoDelete = true;
            // Allocates the 4-byte native colour for in-place construction. If ON_Color_New
            // throws, constructed stays false and the finally block frees the block. If the
            // allocation returns null, both pointers end up null.
            ON_Color* mem = (ON_Color*)Module1.@new(4);
            ON_Color* PTR = null;
            bool constructed = false;
            try
            {
                if (null != mem)
                {
                    // Colour channel bytes are widened to int for the native constructor; native
                    // alpha 0 is opaque.
                    PTR = Module1.ON_Color_New(mem, (int)color.R, (int)color.G, (int)color.B, 255 - color.A);
                }
                constructed = true;
            }
            finally
            {
                if (!constructed)
                {
                    Module1.delete((void*)mem);
                }
            }
            this.m_ptr = this.m_cptr = PTR;
        }
        
        /// <summary>
        /// Hands the packed value unchanged to the native constructor. CompareTo(uint) builds its
        /// temporary operand this way.
        /// </summary>
        public unsafe OnColor(uint arg1)
        {
            this.m_bDoDelete = true;
            ON_Color* mem = (ON_Color*)Module1.@new(4);
            ON_Color* PTR = null;
            bool constructed = false;
            try
            {
                if (null != mem)
                {
                    PTR = Module1.ON_Color_New(mem, arg1);
                }
                constructed = true;
            }
            finally
            {
                if (!constructed)
                {
                    Module1.delete((void*)mem);
                }
            }
            this.m_ptr = this.m_cptr = PTR;
        }

        /// <summary>
        /// Channels pass straight through with no clamping and no alpha inversion on the managed
        /// side, unlike the Color constructor.
        /// </summary>
        public unsafe OnColor(int red, int green, int blue, int alpha)
        {
            this.m_bDoDelete = true;
            ON_Color* mem = (ON_Color*)Module1.@new(4);
            ON_Color* PTR = null;
            bool constructed = false;
            try
            {
                if (null != mem)
                {
                    PTR = Module1.ON_Color_New(mem, red, green, blue, alpha);
                }
                constructed = true;
            }
            finally
            {
                if (!constructed)
                {
                    Module1.delete((void*)mem);
                }
            }
            this.m_ptr = this.m_cptr = PTR;
        }

        /// <summary>
        /// Three-channel form; the alpha is whatever the native constructor chooses.
        /// </summary>
        public unsafe OnColor(int red, int green, int blue)
        {
            this.m_bDoDelete = true;
            ON_Color* mem = (ON_Color*)Module1.@new(4);
            ON_Color* PTR = null;
            bool constructed = false;
            try
            {
                if (null != mem)
                {
                    PTR = Module1.ON_Color_New(mem, red, green, blue);
                }
                constructed = true;
            }
            finally
            {
                if (!constructed)
                {
                    Module1.delete((void*)mem);
                }
            }
            this.m_ptr = this.m_cptr = PTR;
        }
        
        /// <summary>
        /// Default native colour, allocated and constructed in place like the other public
        /// constructors.
        /// </summary>
        public unsafe OnColor()
        {
            this.m_bDoDelete = true;
            ON_Color* mem = (ON_Color*)Module1.@new(4);
            ON_Color* PTR = null;
            bool constructed = false;
            try
            {
                if (null != mem)
                {
                    PTR = Module1.ON_Color_New(mem);
                }
                constructed = true;
            }
            finally
            {
                if (!constructed)
                {
                    Module1.delete((void*)mem);
                }
            }
            this.m_ptr = this.m_cptr = PTR;
        }

        /// <summary>
        /// Leaves both pointers null and ownership false so a derived class can attach a native
        /// object later through SetNativePointers.
        /// </summary>
        protected unsafe OnColor(ValueType s)
        {
            this.m_ptr = this.m_cptr = null;
        }

        /// <summary>
        /// Const wrapper: only m_cptr is set, so setters throw ConstException and disposal never
        /// deletes the colour.
        /// </summary>
        internal unsafe OnColor(ON_Color* ptr, object owner)
        {
            this.m_cptr = ptr;
            this.m_ptr = null;
            this.m_bDoDelete = false;
            this.m_pOwnerObject = owner;
        }

        /// <summary>
        /// Writable wrapper; handleDelete decides whether disposal deletes the native colour.
        /// </summary>
        internal unsafe OnColor(ON_Color* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete)
        {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = this.m_cptr = ptr;
            this.m_pOwnerObject = null;
        }

        internal unsafe OnColor(ON_Color* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
        {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = this.m_cptr = ptr;
            this.m_pOwnerObject = owner;
        }

        /// <summary>
        /// After this call, disposal clears the pointers without deleting the native colour.
        /// </summary>
        internal virtual void ReleaseOwnership()
        {
            this.m_bDoDelete = false;
        }

        /// <summary>
        /// Replaces both pointers without changing m_bDoDelete and without deleting the previously
        /// wrapped object.
        /// </summary>
        internal unsafe void SetPointers(ON_Color* cptr, ON_Color* ptr)
        {
            this.m_cptr = cptr;
            this.m_ptr = ptr;
        }

        protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
        {
            this.m_bDoDelete = on;
        }

        /// <summary>
        /// Attaches ptr only to an empty wrapper. If either pointer is already set, or ptr is zero,
        /// it returns false and changes nothing. With bConstOnly true only m_cptr is set, giving a
        /// read-only wrapper.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
        {
            if (((null == this.m_cptr) && (null == this.m_ptr)) && !(ptr == IntPtr.Zero))
            {
                this.m_cptr = (ON_Color*) ptr.ToPointer();
                if (!bConstOnly)
                {
                    this.m_ptr = (ON_Color*) ptr.ToPointer();
                }
                return true;
            }
            return false;
        }

        protected void SetOwnerReference(object owner)
        {
            this.m_pOwnerObject = owner;
        }

        /// <summary>
        /// Returns m_cptr, so a const wrapper still exposes its native address. After disposal it
        /// returns zero.
        /// </summary>
        public unsafe IntPtr InternalPointer
        {
            get
            {
                ON_Color* cptr = this.m_cptr;
                IntPtr ptr = new IntPtr((void*) cptr);
                return ptr;
            }
        }

        /// <summary>
        /// Deletes only when there is a writable pointer, this wrapper owns it and
        /// Module1.g_InShutDown is false. It then clears both pointers and the flag, so a second
        /// call deletes nothing.
        /// </summary>
        private unsafe void DestroyNative()
        {
            ON_Color* hThisOpaque = this.m_ptr;
            if (((null != hThisOpaque) && this.m_bDoDelete) && !Module1.g_InShutDown)
            {
                Module1.delete((void*) hThisOpaque);
            }
            this.m_bDoDelete=false;
            this.m_ptr = null;
            this.m_cptr = null;
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Same release as DestroyNative but without GC.SuppressFinalize; Dispose(false) takes this
        /// path.
        /// </summary>
        private unsafe void ReleaseNative()
        {
            ON_Color* hThisOpaque = this.m_ptr;
            if (((null != hThisOpaque) && this.m_bDoDelete) && !Module1.g_InShutDown)
            {
                Module1.delete((void*) hThisOpaque);
            }
            this.m_bDoDelete=false;
            this.m_ptr = null;
            this.m_cptr = null;
        }

        /// <summary>
        /// A zero pointer gives null. With isConst true, doDelete is ignored and the result is
        /// read-only and non-owning; otherwise doDelete decides ownership.
        /// </summary>
        public static unsafe OnColor WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
        {
            if (ptr == IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
            {
                return new OnColor((ON_Color*) ptr.ToPointer(), owner);
            }
            return new OnColor((ON_Color*) ptr.ToPointer(), doDelete, owner);
        }


        /// <summary>
        /// Same as the four-argument form, with no owner reference kept.
        /// </summary>
        public static unsafe OnColor WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
        {
            if (ptr == IntPtr.Zero)
            {
                return null;
            }
            if (isConst)
            {
                return new OnColor((ON_Color*) ptr.ToPointer(), null);
            }
            return new OnColor((ON_Color*) ptr.ToPointer(), doDelete, null);
        }

        /// <summary>
        /// c is a local copy, so it can be passed by ref; alpha is inverted as in that constructor.
        /// </summary>
        public static OnColor FromColor(System.Drawing.Color c)
        {
            return new OnColor(ref c);
        }

        /// <summary>
        /// Returns the native packed value read through m_cptr; a null arg throws when its field is
        /// read.
        /// </summary>
        public static unsafe implicit operator uint (OnColor arg)
        {
            return Module1.ON_Color_op_unsigned(arg.m_cptr);
        }
        
        /// <summary>
        /// Reads alpha, red, green and blue separately, so the conversion does not depend on the
        /// native packing order. Native alpha 0 (opaque) gives A = 255.
        /// </summary>
        public static unsafe implicit operator System.Drawing.Color (OnColor arg)
        {
            ON_Color* pThis = arg.m_cptr;
            int alpha = Module1.ON_Color_Alpha(pThis);
            int red = Module1.ON_Color_op_implicit(pThis);
            int green = Module1.ON_Color_Green(pThis);
            int blue = Module1.ON_Color_Blue(pThis);
            return System.Drawing.Color.FromArgb(255 - alpha, red, green, blue);
        }

        /// <summary>
        /// The cast makes any other IOnColor implementation throw InvalidCastException, and a null
        /// argument throws when its m_cptr is read. Otherwise it returns the native comparison
        /// result.
        /// </summary>
        public unsafe int Compare(IOnColor arg1)
        {
            OnColor other = (OnColor) arg1;
            return Module1.ON_Color_Compare(this.m_cptr, other.m_cptr);
        }

        /// <summary>
        /// Red is read through ON_Color_op_implicit, the same call the Color conversion uses for
        /// its red channel.
        /// </summary>
        public unsafe int Red()
        {
            return Module1.ON_Color_op_implicit(this.m_cptr);
        }

        public unsafe int Green()
        {
            return Module1.ON_Color_Green(this.m_cptr);
        }

        public unsafe int Blue()
        {
            return Module1.ON_Color_Blue(this.m_cptr);
        }
        
        /// <summary>
        /// Returns the native alpha, where 0 is opaque; the Color conversion turns it into 255 -
        /// alpha.
        /// </summary>
        public unsafe int Alpha()
        {
            return Module1.ON_Color_Alpha(this.m_cptr);
        }

        public unsafe double FractionRed()
        {
            return Module1.ON_Color_FractionRed(this.m_cptr);
        }

        public unsafe double FractionGreen()
        {
            return Module1.ON_Color_FractionGreen(this.m_cptr);
        }

        public unsafe double FractionBlue()
        {
            return Module1.ON_Color_FractionBlue(this.m_cptr);
        }

        public unsafe double FractionAlpha()
        {
            return Module1.ON_Color_FractionAlpha(this.m_cptr);
        }

        /// <summary>
        /// Every setter writes through m_ptr and throws ConstException, naming the class and
        /// method, on a read-only wrapper. Values reach the native call unchanged.
        /// </summary>
        public unsafe void SetRGB(int red, int green, int blue)
        {
            ON_Color* cptr = this.m_ptr;
            if (null == cptr)
            {
                throw new ConstException("OnColor", "SetRGB");
            }
            Module1.ON_Color_SetRGB(cptr, red, green, blue);
            return;
        }

        public unsafe void SetFractionalRGB(double red, double green, double blue)
        {
            ON_Color* cptr = this.m_ptr;
            if (null == cptr)
            {
                throw new ConstException("OnColor", "SetFractionalRGB");
            }
            Module1.ON_Color_SetFractionalRGB(cptr, red, green, blue);
            return;
        }

        public unsafe void SetAlpha(int alpha)
        {
            ON_Color* cptr = this.m_ptr;
            if (null == cptr)
            {
                throw new ConstException("OnColor", "SetAlpha");
            }
            Module1.ON_Color_SetAlpha(cptr, alpha);
            return;
        }

        public unsafe void SetFractionalAlpha(double alpha)
        {
            ON_Color* cptr = this.m_ptr;
            if (null == cptr)
            {
                throw new ConstException("OnColor", "SetFractionalAlpha");
            }
            Module1.ON_Color_SetFractionalAlpha(cptr, alpha);
            return;
        }

        public unsafe void SetRGBA(int red, int green, int blue, int alpha)
        {
            ON_Color* cptr = this.m_ptr;
            if (null == cptr)
            {
                throw new ConstException("OnColor", "SetRGBA");
            }
            Module1.ON_Color_SetRGBA(cptr, red, green, blue, alpha);
            return;
        }

        public unsafe void SetFractionalRGBA(double red, double green, double blue, double alpha)
        {
            ON_Color* cptr = this.m_ptr;
            if (null == cptr)
            {
                throw new ConstException("OnColor", "SetFractionalRGBA");
            }
            Module1.ON_Color_SetFractionalRGBA(cptr, red, green, blue, alpha);
            return;
        }

        /// <summary>
        /// Hue, Saturation and Value are computed natively from the current channels, read through
        /// m_cptr.
        /// </summary>
        public unsafe double Hue()
        {
            return Module1.ON_Color_Hue(this.m_cptr);
        }


        public unsafe double Saturation()
        {
            return Module1.ON_Color_Saturation(this.m_cptr);
        }


        public unsafe double Value()
        {
            return Module1.ON_Color_Value(this.m_cptr);
        }


        /// <summary>
        /// Writes an HSV colour through m_ptr; const wrappers throw ConstException.
        /// </summary>
        public unsafe void SetHSV(double h, double s, double v)
        {
            ON_Color* cptr = this.m_ptr;
            if (null == cptr)
            {
                throw new ConstException("OnColor", "SetHSV");
            }
            Module1.ON_Color_SetHSV(cptr, h, s, v);
            return;
        }

        /// <summary>
        /// True only when the native packed value equals value bit for bit.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public virtual unsafe bool Equals(uint value)
        {
            uint num = Module1.ON_Color_op_unsigned(this.m_cptr);
            return num == value;
        }

        /// <summary>
        /// Compares the packed native value, reinterpreted as int, with ColorTranslator.ToWin32(c),
        /// which packs only the red, green and blue of c.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public virtual unsafe bool Equals(System.Drawing.Color c)
        {
            int num = (int)Module1.ON_Color_op_unsigned(this.m_cptr);
            return (num == ColorTranslator.ToWin32(c) ? ((byte)1) : ((byte)0)) != 0;
            
        }

        /// <summary>
        /// A null argument gives false; otherwise both packed values must match. A non-OnColor
        /// argument throws on the cast.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public virtual unsafe bool Equals(IOnColor other)
        {
            if (null == other)
            {
                return false;
            }
            OnColor otherColor = (OnColor) other;
            uint num = Module1.ON_Color_op_unsigned(this.m_cptr);
            return num == Module1.ON_Color_op_unsigned(otherColor.m_cptr);
        }

        /// <summary>
        /// Formats the packed native value through ColorTranslator.FromWin32, so the text is
        /// System.Drawing's form of that colour.
        /// </summary>
        public override unsafe string ToString()
        {
            System.Drawing.Color c = ColorTranslator.FromWin32((int) Module1.ON_Color_op_unsigned(this.m_cptr));
            return c.ToString();
        }

        /// <summary>
        /// Wraps the operand in a temporary OnColor so the native comparison in CompareTo(IOnColor)
        /// can be reused.
        /// </summary>
        public int CompareTo(uint value) { return CompareTo((IOnColor)new OnColor(value)); }

        public int CompareTo(System.Drawing.Color c) { return CompareTo((IOnColor)new OnColor(ref c)); }

        /// <summary>
        /// A null other gives 1, so this colour sorts after null; otherwise the result is the
        /// native comparison.
        /// </summary>
        public virtual unsafe int CompareTo(IOnColor other)
        {
            if (null == other)
            {
                return 1;
            }
            OnColor otherColor = (OnColor) other;
            return Module1.ON_Color_Compare(this.m_cptr, otherColor.m_cptr);
        }

        /// <summary>
        /// true, which comes from Dispose(), runs DestroyNative; false runs ReleaseNative. Both
        /// clear the pointers and ownership.
        /// </summary>
        protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {
            if (disposing)
            {
                this.DestroyNative();
                return;
            }
            this.ReleaseNative();
        }

        public void Dispose()
        {
            this.Dispose(true);
            GC.SuppressFinalize(this);
        }
    }
}
