/*
 * Exposes a list of material references, with comparison, writing to an archive, validation and
 * lookup of one reference by plug-in Guid.
 */
using System.Runtime.InteropServices;
using Microsoft.VisualC;

namespace MIROZO.OpenNURBS
{
public interface IOnRenderingAttributes {
	IArrayOnMaterialRef m_materials{get;}
	int Compare(IOnRenderingAttributes other); 
	[return: MarshalAs(UnmanagedType.U1)]
	             bool Write(ref OnBinaryArchive archive); 
	[return: MarshalAs(UnmanagedType.U1)]
	             bool IsValid(OnTextLog text_log); 
	IOnMaterialRef MaterialRef(ref System.Guid plugin_id);
}
}
