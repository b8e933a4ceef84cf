/*
 * Read-only, enumerable view of a surface array with count, capacity, ends and indexed access.
 */
namespace MIROZO.OpenNURBS{using ValueTypes;

public interface IOnSurfaceArray : System.Collections.IEnumerable{
int m_count {get;}
int m_capacity {get;}

int Count();
int Capacity();
uint SizeOfArray();
IOnSurface First();
IOnSurface Last();

IOnSurface this[int index] {get;}

}
}
