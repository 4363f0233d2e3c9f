/*
 * Declares P/Invoke bindings to the memcpy and memset exports of ntdll.dll, using the cdecl
 * calling convention those C functions use.
 */
using System;
using System.Runtime.InteropServices;

namespace DPBitmap
{
	/// <summary>
	/// a set of win32 entry pointss
	/// </summary>
	internal class Win32
	{
		[DllImport("ntdll.dll",EntryPoint="memcpy",CallingConvention=CallingConvention.Cdecl)]
		public static extern IntPtr memcpy(IntPtr dst, IntPtr src, int count );
		/// <summary>
		/// Same memcpy export as the IntPtr overload, taking raw byte pointers for unsafe code.
		/// </summary>
		[DllImport("ntdll.dll",EntryPoint="memcpy",CallingConvention=CallingConvention.Cdecl)]
		public unsafe static extern byte* memcpy( byte* dst, byte* src, int count );

		/// <summary>
		/// memset writes the low byte of filler into count bytes starting at dst.
		/// </summary>
		[DllImport("ntdll.dll",EntryPoint="memset",CallingConvention=CallingConvention.Cdecl)]
		public  static extern IntPtr memset(IntPtr dst, int filler, int count );

	}
}
