/*
 * Read-only queries on a binary archive: position and end test, read or write mode, byte order,
 * bad-CRC count, which optional data it saves, its format versions, its start offset and the
 * current chunk.
 */
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
	public interface IOnBinaryArchive
	{
		ulong CurrentPosition();
		[return: MarshalAs(UnmanagedType.U1)]
		bool AtEnd();
		[return: MarshalAs(UnmanagedType.U1)]
		bool ReadMode();
		[return: MarshalAs(UnmanagedType.U1)]
		bool WriteMode();
		OnEnumerations.endian Endian();
		int BadCRCCount();
		[return: MarshalAs(UnmanagedType.U1)]
		bool Save3dmRenderMeshes();
		[return: MarshalAs(UnmanagedType.U1)]
		bool Save3dmAnalysisMeshes();
		[return: MarshalAs(UnmanagedType.U1)]
		bool SaveUserData();
		int Archive3dmVersion();
		int ArchiveOpenNURBSVersion();
		ulong ArchiveStartOffset();
		int GetCurrentChunk(ref On3DM_CHUNK chunk);

		public enum table_type
		{
			/// <summary>
			/// Numbers each table kind from no_active_table at 0 up to user_table at 16, one value
			/// per kind with no gaps.
			/// </summary>
			user_table = 16,
			historyrecord_table = 15,
			instance_definition_table = 14,
			hatchpattern_table = 13,
			dimstyle_table = 12,
			font_table = 11,
			group_table = 10,
			object_table = 9,
			light_table = 8,
			layer_table = 7,
			linetype_table = 6,
			material_table = 5,
			texture_mapping_table = 4,
			bitmap_table = 3,
			settings_table = 2,
			properties_table = 1,
			no_active_table = 0
		};
	}
}
