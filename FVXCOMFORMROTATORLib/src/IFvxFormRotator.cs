/*
 * Declares the managed face of the form rotator COM object. Its methods pass data, pattern, image
 * and result objects as IUnknown pointers, and its search settings are int or enum properties with
 * a getter and a setter each.
 */
using System;
using System.Runtime.InteropServices;

namespace FVXCOMFORMROTATORLib
{
	/// <summary>
	/// Dual COM interface: slots are called in declaration order through the vtable, so members
	/// must never be reordered, inserted or removed, and each DispId must keep its number for
	/// late-bound calls.
	/// </summary>
	[ComImport, InterfaceType(ComInterfaceType.InterfaceIsDual), Guid("7049204D-DCF0-11D5-8E38-00024404787B"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	public interface IFvxFormRotator
	{
		/// <summary>
		/// ErrRep is out only, so whatever the caller's variable held beforehand is not sent.
		/// </summary>
		[DispId(1)]
		void GetErrReport(out int ErrRep);
		[DispId(2)]
		void SetInspectArea([In, MarshalAs(UnmanagedType.IUnknown)] object pIData);
		/// <summary>
		/// The object is marked In, so no new object comes back; any area read must be written into
		/// the object the caller passes.
		/// </summary>
		[DispId(3)]
		void GetInspectArea([In, MarshalAs(UnmanagedType.IUnknown)] object pIData);
		[DispId(4)]
		void SetPattern([In, MarshalAs(UnmanagedType.IUnknown)] object pIFvxPattern);
		[DispId(5)]
		void Execute([In, MarshalAs(UnmanagedType.IUnknown)] object pIFvxImage, out int nCount);
		/// <summary>
		/// nCount is the only value Execute hands back, since the method itself returns void.
		/// </summary>
		[DispId(6)]
		void GetResult(int nIndexNo, [In, MarshalAs(UnmanagedType.IUnknown)] object pIFvResult);
		[DispId(7)]
		int InpArea_SX { get; set; }
		[DispId(8)]
		int InpArea_SY { get; set; }
		[DispId(9)]
		int InpArea_EX { get; set; }
		[DispId(10)]
		int InpArea_EY { get; set; }
		[DispId(11)]
		int SearchNum { get; set; }
		[DispId(12)]
		int ScoreThresh { get; set; }
		[DispId(13)]
		MARK_PARAMETER_TYPE MarkType { get; [param: In] set; }
		[DispId(14)]
		COLOR_PARAMETER_TYPE MarkColor { get; [param: In] set; }
		[DispId(15)]
		int AngleMin { get; set; }
		[DispId(16)]
		int AngleMax { get; set; }
		[DispId(17)]
		int ScaleMin { get; set; }
		[DispId(18)]
		int ScaleMax { get; set; }
		[DispId(19)]
		POLARITY_TYPE Polarity { get; [param: In] set; }
		[DispId(20)]
		STD_AUTO_TYPE StdPtnAuto { get; [param: In] set; }
		[DispId(21)]
		int TimeOut { get; set; }
		[DispId(22)]
		int MatchFull { get; set; }
		[DispId(23)]
		int MatchZero { get; set; }
		[DispId(24)]
		int MatchRate { get; set; }
		[DispId(25)]
		int EssThresh { get; set; }
		[DispId(26)]
		void ShowPropertyPage();
	}
}
