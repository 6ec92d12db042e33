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
		[DispId(1)]
		void GetErrReport(out int ErrRep);
		[DispId(2)]
		void SetInspectArea([In, MarshalAs(UnmanagedType.IUnknown)] object pIData);
		[DispId(3)]
		void GetInspectArea([In, MarshalAs(UnmanagedType.IUnknown)] object pIData);
		[DispId(4)]
		void SetPattern([In, MarshalAs(UnmanagedType.IUnknown)] object pIFvxPattern);
		[DispId(5)]
		void Execute([In, MarshalAs(UnmanagedType.IUnknown)] object pIFvxImage, out int nCount);
		[DispId(6)]
		void GetResult(int nIndexNo, [In, MarshalAs(UnmanagedType.IUnknown)] object pIFvResult);
		[DispId(0x7)]
		int InpArea_SX { get; set; }
		[DispId(0x8)]
		int InpArea_SY { get; set; }
		[DispId(0x9)]
		int InpArea_EX { get; set; }
		[DispId(0xa)]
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
		[DispId(0x10)]
		int AngleMax { get; set; }
		[DispId(0x11)]
		int ScaleMin { get; set; }
		[DispId(0x12)]
		int ScaleMax { get; set; }
		[DispId(0x13)]
		POLARITY_TYPE Polarity { get; [param: In] set; }
		[DispId(20)]
		STD_AUTO_TYPE StdPtnAuto { get; [param: In] set; }
		[DispId(0x15)]
		int TimeOut { get; set; }
		[DispId(0x16)]
		int MatchFull { get; set; }
		[DispId(0x17)]
		int MatchZero { get; set; }
		[DispId(0x18)]
		int MatchRate { get; set; }
		[DispId(0x19)]
		int EssThresh { get; set; }
		[DispId(0x1a)]
		void ShowPropertyPage();
	}
}
