/*
 * Read-only contract for a runtime class descriptor. It exposes the class name, its base class, a
 * Guid and a mark, can test derivation, and can create an OnObject.
 */
using System;
using System.Runtime.InteropServices;
namespace MIROZO.OpenNURBS {
  public interface IOnClassId: System.IEquatable<IOnClassId> {
    string ClassName();

    string BaseClassName();

    IOnClassId BaseClass();

    [return: MarshalAs (UnmanagedType.U1)]
    bool IsDerivedFrom( IOnClassId potential_parent );


    OnObject Create();

    System.Guid Uuid();

    int Mark();


    /// <summary>
    /// The new keyword hides the same-named inherited member, and this declaration adds one-byte
    /// bool marshaling.
    /// </summary>
    [return: MarshalAs (UnmanagedType.U1)]
    new bool Equals( IOnClassId other );


    [return: MarshalAs (UnmanagedType.U1)]
    new bool Equals( object obj );


    new string ToString();
  } 
}
