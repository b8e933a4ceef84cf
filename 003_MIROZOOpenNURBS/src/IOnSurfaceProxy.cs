#pragma warning disable 1591

using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
/// <summary>
/// Type IOnSurfaceProxy allows derived classes 
/// to override some surface functions and override how other surface
/// functions work.  This allows a runtime object guts to be loaded on
/// demand.
/// </summary>
public interface IOnSurfaceProxy : IOnSurface{
/// <summary>
/// Returns the surface being proxied.
/// </summary>
/// <returns></returns>
IOnSurface ProxySurface();
/// <summary>
/// Returns true if the proxied surface is transposed.
/// </summary>
/// <returns></returns>
[return: MarshalAs(UnmanagedType.U1)]
bool ProxySurfaceIsTransposed();
/// <summary>
/// Returns the dimension.
/// </summary>
/// <returns>The <see cref="int"/>.</returns>
int Dimension();
}
}
#pragma warning restore 1591
