namespace FVXCOMFORMROTATORLib
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The flags mark the interface dual and dispatchable; the GUID must match the registered
    /// interface ID, or casting the COM object fails.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("6F03D14A-C6D1-40D1-9E10-2E86A9E10089")]
    public interface IFvxFormRotator3 : IFvxFormRotator2
    {
        /// <summary>
        /// In a ComImport interface, declaration order fixes the vtable slots, so every member of
        /// IFvxFormRotator2 is restated here in its order, and members must not be reordered or
        /// inserted.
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
        [DispId(6)]
        new void GetResult([In] int nIndexNo, [In, MarshalAs(UnmanagedType.IUnknown)] object pIFvResult);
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
        [DispId(101)]
        new void GetDetailedEdge([In, MarshalAs(UnmanagedType.IUnknown)] object pPoints);
        [DispId(102)]
        new void GetMatchingEdge([In, MarshalAs(UnmanagedType.IUnknown)] object pPoints);
        [DispId(103)]
        new int EdgeThreshold { get; set; }
        [DispId(104)]
        new int MarkProj { get; set; }
        [DispId(105)]
        new int EdgeMethod { get; set; }
        [DispId(106)]
        new int CrsMethod { get; set; }
        [DispId(107)]
        new void GetPatternError(out int ErrRep);
        [DispId(108)]
        new void SetDetailedFlag([In] FORMROTATOR_FLAG_SWITCH Flag);
        [DispId(109)]
        new FORMROTATOR_FLAG_SWITCH GetDetailedFlag();
        [DispId(201)]
        int AssemblyNum { get; set; }
    }

    /// <summary>
    /// These values cross COM as integers, so they must stay as declared.
    /// </summary>
    public enum MARK_PARAMETER_TYPE
    {
        GNRL_TYPE = 0,
        RECTANGLE1_TYPE = 1,
        RECTANGLE2_TYPE = 2,
        CIRCLE1_TYPE = 3,
        CIRCLE2_TYPE = 4,
        CROSS1_TYPE = 5,
        CROSS2_TYPE = 6,
    }

    public enum POLARITY_TYPE
    {
        SAME_TYPE = 0,
        REVERSE_TYPE = 1,
        EITHER_TYPE = 2,
    }

    public enum STD_AUTO_TYPE
    {
        OFF_TYPE = 0,
        ON_TYPE = 1,
    }

    /// <summary>
    /// Mark colour, in the order of frmMain's colour list.
    /// </summary>
    public enum COLOR_PARAMETER_TYPE
    {
        BLACK_TYPE = 0,
        WHITE_TYPE = 1,
        AUTO_TYPE = 2,
    }

    public enum FORMROTATOR_FLAG_SWITCH
    {
        FL_SW_OFF = 0,
        FL_SW_ON = 1,
    }

    /// <summary>
    /// The control's event interface; the wrapper connects to it but uses no events.
    /// </summary>
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _IFvxFormRotatorEvents
    {
    }
}
