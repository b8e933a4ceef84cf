/*
 * Read-only contract for a color that can be tested for equality and compared for order against
 * another IOnColor, a System.Drawing.Color or a raw uint. It can be read as integer channels, as
 * fractional channels, or as hue, saturation and value.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS {
  public interface IOnColor : System.IEquatable<IOnColor>, 
                                  System.IEquatable<System.Drawing.Color>, 
                                  System.IEquatable<uint>,
                                  System.IComparable<IOnColor>,
                                  System.IComparable<System.Drawing.Color>,
                                  System.IComparable<uint> {
    int Compare(IOnColor arg1);

    int Red();
    int Green();
    int Blue();
    int Alpha();

    double FractionRed();

    double FractionGreen();

    double FractionBlue();

    double FractionAlpha();

    double Hue();

    double Saturation();

    double Value();


    /// <summary>
    /// The new declarations hide the members inherited from IEquatable and IComparable, and the
    /// Equals declarations add one-byte bool marshaling.
    /// </summary>
    [return: MarshalAs (UnmanagedType.U1)]
    new bool Equals( uint value );

    [return: MarshalAs (UnmanagedType.U1)]
    new bool Equals( System.Drawing.Color c );


    [return: MarshalAs (UnmanagedType.U1)]
    new bool Equals( IOnColor other );
    

    [return: MarshalAs (UnmanagedType.U1)]
    new bool Equals( object obj );
    new string ToString();


    new int CompareTo( uint value ); 

    new int CompareTo( System.Drawing.Color c ); 

    new int CompareTo( IOnColor other ); 
  } 

}
