/*
 * Bitmap entry with id, index, name and file name fields, plus width, height, pixel depth and scan
 * and image size queries.
 */
using System;
using System.Runtime.InteropServices;


namespace MIROZO.OpenNURBS
{
	public interface IOnBitmap: IOnObject
	{
		System.Guid m_bitmap_id
		{
			get;
		}
		int m_bitmap_index
		{
			get;
		}
		string m_bitmap_name
		{
			get;
		}
		string m_bitmap_filename
		{
			get;
		}
		int Width();
		int Height();
		int BitsPerPixel();
		int SizeofScan();
		int SizeofImage();
	}
}
