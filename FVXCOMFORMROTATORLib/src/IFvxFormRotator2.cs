/*
 * Declares a dual COM interface that extends IFvxFormRotator, so .NET code can call an existing
 * COM form-rotator object through typed members. Every base member is redeclared with `new` and
 * the same DispId, because a ComImport interface only lays out the methods it declares itself. The
 * edge-related members follow at DispIds from 101. Object parameters cross as raw IUnknown
 * pointers.
 */
using System;
using System.Runtime.InteropServices;

namespace FVXCOMFORMROTATORLib
{
    /// <summary>
    /// Being dual, the interface can be called early-bound through its vtable or late-bound through
    /// IDispatch, where the DispId values are what identify each member.
    /// </summary>
    [ComImport, Guid("8E0C487F-1558-442E-9F40-CEC099F74664"), InterfaceType(ComInterfaceType.InterfaceIsDual), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	public interface IFvxFormRotator2 : IFvxFormRotator
	{
        /// <summary>
        /// These redeclarations must stay in the base interface's order and stay before the added
        /// members, since reordering or dropping one shifts every later vtable slot.
        /// </summary>
        [DispId(1)]
        new void GetErrReport(out int ErrRep);
        [DispId(2)]
        new void SetInspectArea([In, MarshalAs(UnmanagedType.IUnknown)] object pIData);
        [DispId(3)]
        new void GetInspectArea([In, MarshalAs(UnmanagedType.IUnknown)] object pIData);
        [DispId(4)]
        new void SetPattern([In, MarshalAs(UnmanagedType.IUnknown)] object pIFvxPattern);
        [DispId(5)]
        new void Execute([In, MarshalAs(UnmanagedType.IUnknown)] object pIFvxImage, out int nCount);
        /// <summary>
        /// GetResult, like GetInspectArea, gets a caller-supplied object marked input-only and
        /// returns nothing.
        /// </summary>
        [DispId(6)]
        new void GetResult(int nIndexNo, [In, MarshalAs(UnmanagedType.IUnknown)] object pIFvResult);
        [DispId(7)]
        new int InpArea_SX { get; set; }
        [DispId(8)]
        new int InpArea_SY { get; set; }
        [DispId(9)]
        new int InpArea_EX { get; set; }
        [DispId(10)]
        new int InpArea_EY { get; set; }
        [DispId(11)]
        new int SearchNum { get; set; }
        [DispId(12)]
        new int ScoreThresh { get; set; }
        [DispId(13)]
        new MARK_PARAMETER_TYPE MarkType { get; [param: In] set; }
        [DispId(14)]
        new COLOR_PARAMETER_TYPE MarkColor { get; [param: In] set; }
        [DispId(15)]
        new int AngleMin { get; set; }
        [DispId(16)]
        new int AngleMax { get; set; }
        [DispId(17)]
        new int ScaleMin { get; set; }
        [DispId(18)]
        new int ScaleMax { get; set; }
        [DispId(19)]
        new POLARITY_TYPE Polarity { get; [param: In] set; }
        [DispId(20)]
        new STD_AUTO_TYPE StdPtnAuto { get; [param: In] set; }
        [DispId(21)]
        new int TimeOut { get; set; }
        [DispId(22)]
        new int MatchFull { get; set; }
        [DispId(23)]
        new int MatchZero { get; set; }
        [DispId(24)]
        new int MatchRate { get; set; }
        [DispId(25)]
        new int EssThresh { get; set; }
        [DispId(26)]
        new void ShowPropertyPage();
        /// <summary>
        /// The added members start at DispId 101, leaving a gap after the base's range of 1 to 26.
        /// </summary>
        [DispId(101)]
        void GetDetailedEdge([In, MarshalAs(UnmanagedType.IUnknown)] object pPoints);
        [DispId(102)]
        void GetMatchingEdge([In, MarshalAs(UnmanagedType.IUnknown)] object pPoints);
        [DispId(103)]
        int EdgeThreshold { get; set; }
        [DispId(104)]
        int MarkProj { get; set; }
        [DispId(105)]
        int EdgeMethod { get; set; }
        [DispId(106)]
        int CrsMethod { get; set; }
        [DispId(107)]
        void GetPatternError(out int ErrRep);
        [DispId(108)]
        void SetDetailedFlag([In] FORMROTATOR_FLAG_SWITCH Flag);
        /// <summary>
        /// Unlike GetErrReport and GetPatternError, this getter returns its value directly instead
        /// of through an out parameter.
        /// </summary>
        [DispId(109)]
        FORMROTATOR_FLAG_SWITCH GetDetailedFlag();
    }
}
