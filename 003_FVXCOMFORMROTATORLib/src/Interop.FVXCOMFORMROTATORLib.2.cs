namespace FVXCOMFORMROTATORLib
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Flags 4160 mark the interface dual and dispatchable; the GUID must match the registered
    /// interface ID, or casting the COM object fails.
    /// </summary>
    [ComImport, TypeLibType(4160), Guid("6F03D14A-C6D1-40D1-9E10-2E86A9E10089")]
    public interface IFvxFormRotator3 : IFvxFormRotator2
    {
        /// <summary>
        /// In a ComImport interface, declaration order fixes the vtable slots, so members must not
        /// be reordered or inserted.
        /// </summary>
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
        void GetResult([In] int nIndexNo, [In, MarshalAs(UnmanagedType.IUnknown)] object pIFvResult);
        [DispId(0x1a)]
        void ShowPropertyPage();
        [DispId(0x65)]
        void GetDetailedEdge([In, MarshalAs(UnmanagedType.IUnknown)] object pPoints);
        [DispId(0x66)]
        void GetMatchingEdge([In, MarshalAs(UnmanagedType.IUnknown)] object pPoints);
        [DispId(0x6b)]
        void GetPatternError(out int ErrRep);
        [DispId(0x6c)]
        void SetDetailedFlag([In] FORMROTATOR_FLAG_SWITCH Flag);
        [DispId(0x6d)]
        FORMROTATOR_FLAG_SWITCH GetDetailedFlag();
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
