/*
 * Hosts an ActiveX control in Windows Forms by deriving from AxHost and forwarding every property
 * and method to the COM object through the ocx field, typed as IFvxFormRotator3. The ocx field is
 * set only in AttachInterfaces, which AxHost calls once the COM object exists, so each member
 * checks it first and throws InvalidActiveXStateException while it is null. CreateSink connects a
 * second class, AxFvxFormRotatorEventMulticaster, to the control's _IFvxFormRotatorEvents
 * connection point and keeps the returned cookie. DetachSink later uses that cookie to disconnect.
 * The wrapper adds no checks of its own, so every value and object goes to the control unchanged.
 */
namespace AxFVXCOMFORMROTATORLib {
    /// <summary>
    /// DesignTimeVisible(true) lets the Windows Forms designer offer this control. The
    /// ClsidAttribute below carries the same class id string that the constructor passes to AxHost,
    /// and AxHost creates the COM object from the constructor's string.
    /// </summary>
    [System.ComponentModel.DesignTimeVisible(true)]
    [System.Windows.Forms.AxHost.ClsidAttribute("{7049204e-dcf0-11d5-8e38-00024404787b}")]
    public class AxFvxFormRotator : System.Windows.Forms.AxHost {
        /// <summary>
        /// Typed interface of the hosted COM object. It is null from construction until
        /// AttachInterfaces succeeds, and every property and method below tests it before
        /// forwarding. If the object from GetOcx does not implement IFvxFormRotator3, the cast
        /// fails and the field stays null.
        /// </summary>
        private FVXCOMFORMROTATORLib.IFvxFormRotator3 ocx;
        
        /// <summary>
        /// Sink object handed to the control's connection point. CreateSink builds a new one each
        /// time it runs, replacing any earlier instance.
        /// </summary>
        private AxFvxFormRotatorEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Handle for the event connection made in CreateSink; DetachSink calls Disconnect on it.
        /// It stays null if CreateSink threw before assigning it.
        /// </summary>
        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;
        
        /// <summary>
        /// Passes the class id to AxHost. AxHost creates the COM object later, not in this
        /// constructor, so ocx is still null when the constructor returns. Any property read at
        /// that point throws InvalidActiveXStateException.
        /// </summary>
        public AxFvxFormRotator() : 
                base("7049204e-dcf0-11d5-8e38-00024404787b") {
        }
        
        /// <summary>
        /// DispIdAttribute(7) ties this property to dispatch id 7 of the control.
        /// DesignerSerializationVisibility.Hidden keeps the designer from writing the value into
        /// the form's initialization code. The same pair of attributes appears on every property in
        /// this class.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int InpArea_SX {
            // Each getter follows one pattern: check ocx, then return the control's value as is.
            // The wrapper keeps no copy, so every read is a call into the COM object.
            get {
                if ((this.ocx == null)) {
                    // The exception carries the property name and PropertyGet. For example,
                    // reading InpArea_SX before the control has been created raises
                    // InvalidActiveXStateException naming InpArea_SX as a property get.
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("InpArea_SX", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.InpArea_SX;
            }
            set {
                if ((this.ocx == null)) {
                    // The setter reports PropertySet instead, so the exception shows whether a
                    // read or a write was attempted while ocx was null.
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("InpArea_SX", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The value goes to the control unchanged. No range check is made here, and none
                // against InpArea_EX or any other property.
                this.ocx.InpArea_SX = value;
            }
        }
        
        /// <summary>
        /// InpArea_SY follows InpArea_SX with dispatch id 8. Each of the four InpArea values is
        /// sent to the control in its own call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int InpArea_SY {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("InpArea_SY", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.InpArea_SY;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("InpArea_SY", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.InpArea_SY = value;
            }
        }
        
        /// <summary>
        /// InpArea_SX, InpArea_SY, InpArea_EX and InpArea_EY are four separate ints with dispatch
        /// ids 7 to 10. Changing all four takes four separate calls to the control, and the wrapper
        /// does not group them.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int InpArea_EX {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("InpArea_EX", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.InpArea_EX;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("InpArea_EX", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.InpArea_EX = value;
            }
        }
        
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int InpArea_EY {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("InpArea_EY", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.InpArea_EY;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("InpArea_EY", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.InpArea_EY = value;
            }
        }
        
        /// <summary>
        /// SearchNum is forwarded as a plain int. Zero, negative or very large values reach the
        /// control without any check in this class.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int SearchNum {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SearchNum", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SearchNum;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SearchNum", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SearchNum = value;
            }
        }
        
        /// <summary>
        /// ScoreThresh is passed through as an int in the same way; any limits apply inside the
        /// control, if at all.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int ScoreThresh {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ScoreThresh", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ScoreThresh;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ScoreThresh", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ScoreThresh = value;
            }
        }
        
        /// <summary>
        /// Enum-typed properties such as MarkType pass interop enum values straight through. A C#
        /// enum can hold any value of its underlying type, so a value outside the named members is
        /// not rejected here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual FVXCOMFORMROTATORLib.MARK_PARAMETER_TYPE MarkType {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MarkType", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MarkType;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MarkType", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MarkType = value;
            }
        }
        
        /// <summary>
        /// MarkColor uses the interop COLOR_PARAMETER_TYPE enum and follows the same pattern as
        /// MarkType.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual FVXCOMFORMROTATORLib.COLOR_PARAMETER_TYPE MarkColor {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MarkColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MarkColor;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MarkColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MarkColor = value;
            }
        }
        
        /// <summary>
        /// AngleMin and AngleMax are set independently, and the wrapper enforces no relation
        /// between them. The same holds for ScaleMin and ScaleMax below.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int AngleMin {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AngleMin", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AngleMin;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AngleMin", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AngleMin = value;
            }
        }
        
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int AngleMax {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AngleMax", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AngleMax;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AngleMax", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AngleMax = value;
            }
        }
        
        /// <summary>
        /// ScaleMin and ScaleMax are ints with dispatch ids 17 and 18 and are forwarded unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(17)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int ScaleMin {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ScaleMin", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ScaleMin;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ScaleMin", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ScaleMin = value;
            }
        }
        
        [System.Runtime.InteropServices.DispIdAttribute(18)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int ScaleMax {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ScaleMax", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ScaleMax;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ScaleMax", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ScaleMax = value;
            }
        }
        
        /// <summary>
        /// Polarity and StdPtnAuto are enum-typed as well, using POLARITY_TYPE and STD_AUTO_TYPE
        /// from the interop library.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(19)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual FVXCOMFORMROTATORLib.POLARITY_TYPE Polarity {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Polarity", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Polarity;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Polarity", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Polarity = value;
            }
        }
        
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual FVXCOMFORMROTATORLib.STD_AUTO_TYPE StdPtnAuto {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("StdPtnAuto", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.StdPtnAuto;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("StdPtnAuto", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.StdPtnAuto = value;
            }
        }
        
        /// <summary>
        /// TimeOut is forwarded as an int. This class assigns it no unit or limit.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int TimeOut {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TimeOut", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TimeOut;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TimeOut", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TimeOut = value;
            }
        }
        
        /// <summary>
        /// MatchFull, MatchZero and MatchRate hold dispatch ids 22 to 24. Each is read from and
        /// written to the control in its own call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(22)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int MatchFull {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MatchFull", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MatchFull;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MatchFull", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MatchFull = value;
            }
        }
        
        [System.Runtime.InteropServices.DispIdAttribute(23)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int MatchZero {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MatchZero", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MatchZero;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MatchZero", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MatchZero = value;
            }
        }
        
        [System.Runtime.InteropServices.DispIdAttribute(24)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int MatchRate {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MatchRate", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MatchRate;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MatchRate", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MatchRate = value;
            }
        }
        
        /// <summary>
        /// EssThresh, with dispatch id 25, closes the run of consecutive dispatch ids that starts
        /// at 7.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(25)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int EssThresh {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EssThresh", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EssThresh;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EssThresh", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EssThresh = value;
            }
        }
        
        /// <summary>
        /// Dispatch ids jump from 25 to 103 here and later to 201. The numbers come from the
        /// attribute, not the order of declaration, so moving these properties does not change
        /// them.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(103)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int EdgeThreshold {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EdgeThreshold", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EdgeThreshold;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EdgeThreshold", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EdgeThreshold = value;
            }
        }
        
        /// <summary>
        /// MarkProj, EdgeMethod and CrsMethod continue the 103 to 106 group and follow the same
        /// forwarding pattern.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(104)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int MarkProj {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MarkProj", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MarkProj;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MarkProj", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MarkProj = value;
            }
        }
        
        [System.Runtime.InteropServices.DispIdAttribute(105)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int EdgeMethod {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EdgeMethod", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EdgeMethod;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EdgeMethod", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EdgeMethod = value;
            }
        }
        
        [System.Runtime.InteropServices.DispIdAttribute(106)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int CrsMethod {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CrsMethod", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CrsMethod;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CrsMethod", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CrsMethod = value;
            }
        }
        
        /// <summary>
        /// AssemblyNum stands alone with dispatch id 201 and is the last property. After it come
        /// methods, which carry no DispIdAttribute.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(201)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int AssemblyNum {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AssemblyNum", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AssemblyNum;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AssemblyNum", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AssemblyNum = value;
            }
        }
        
        /// <summary>
        /// Only the control's call fills errRep. If ocx is null, the exception leaves before any
        /// call, so the caller gets no value at all.
        /// </summary>
        public virtual void GetErrReport(out int errRep) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetErrReport", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GetErrReport(out errRep);
        }
        
        /// <summary>
        /// Object parameters pass through without a type check here. Whether the supplied object
        /// fits is decided by COM interop and the control.
        /// </summary>
        public virtual void SetInspectArea(object pIData) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetInspectArea", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetInspectArea(pIData);
        }
        
        /// <summary>
        /// Returns nothing and has no out parameter. Any result must therefore arrive through the
        /// object the caller passes in as pIData.
        /// </summary>
        public virtual void GetInspectArea(object pIData) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetInspectArea", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GetInspectArea(pIData);
        }
        
        /// <summary>
        /// The pattern object goes to the control as is. The wrapper keeps no reference to it, so
        /// holding on to it is left to the caller.
        /// </summary>
        public virtual void SetPattern(object pIFvxPattern) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetPattern", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetPattern(pIFvxPattern);
        }
        
        /// <summary>
        /// Hands the image object to the control and returns nCount through an out parameter. The
        /// wrapper neither checks nor stores the count, so callers that need it later must keep it.
        /// </summary>
        public virtual void Execute(object pIFvxImage, out int nCount) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Execute", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Execute(pIFvxImage, out nCount);
        }
        
        /// <summary>
        /// nIndexNo is forwarded without a bounds check. The result arrives through the
        /// caller-supplied pIFvResult object, as with the other object parameters.
        /// </summary>
        public virtual void GetResult(int nIndexNo, object pIFvResult) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetResult", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GetResult(nIndexNo, pIFvResult);
        }
        
        /// <summary>
        /// Forwards to the control's own interface method. It is a separate member from AxHost's
        /// ShowPropertyPages.
        /// </summary>
        public virtual void ShowPropertyPage() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowPropertyPage", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ShowPropertyPage();
        }
        
        /// <summary>
        /// Like GetInspectArea, GetDetailedEdge and GetMatchingEdge return nothing. Any points come
        /// back only through the pPoints object the caller supplies.
        /// </summary>
        public virtual void GetDetailedEdge(object pPoints) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetDetailedEdge", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GetDetailedEdge(pPoints);
        }
        
        public virtual void GetMatchingEdge(object pPoints) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetMatchingEdge", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GetMatchingEdge(pPoints);
        }
        
        /// <summary>
        /// Like GetErrReport, this fills errRep only when ocx is set. Otherwise the exception is
        /// thrown first and errRep is not assigned.
        /// </summary>
        public virtual void GetPatternError(out int errRep) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetPatternError", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GetPatternError(out errRep);
        }
        
        /// <summary>
        /// SetDetailedFlag and GetDetailedFlag pass a FORMROTATOR_FLAG_SWITCH value each way
        /// through a pair of methods rather than a property.
        /// </summary>
        public virtual void SetDetailedFlag(FVXCOMFORMROTATORLib.FORMROTATOR_FLAG_SWITCH flag) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetDetailedFlag", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetDetailedFlag(flag);
        }
        
        /// <summary>
        /// Returns the control's flag directly. The wrapper keeps no copy, so the value read
        /// reflects the control's current state.
        /// </summary>
        public virtual FVXCOMFORMROTATORLib.FORMROTATOR_FLAG_SWITCH GetDetailedFlag() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetDetailedFlag", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetDetailedFlag();
        }
        
        /// <summary>
        /// AxHost calls this override to attach event handling. A new multicaster wrapping this
        /// control is connected to the _IFvxFormRotatorEvents connection point of ocx. Any
        /// exception, including one raised when ocx is null or the object offers no such connection
        /// point, is caught. The control then keeps working, but with no event connection.
        /// </summary>
        protected override void CreateSink() {
            try {
                this.eventMulticaster = new AxFvxFormRotatorEventMulticaster(this);
                // Building the cookie makes the connection. It depends on ocx having been set by
                // AttachInterfaces, because ocx is the object whose connection point is used.
                this.cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(FVXCOMFORMROTATORLib._IFvxFormRotatorEvents));
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// Undoes the connection made in CreateSink through the stored cookie.
        /// </summary>
        protected override void DetachSink() {
            try {
                // If no cookie exists, for example because CreateSink failed, the exception from
                // this call is caught and does not propagate from DetachSink.
                this.cookie.Disconnect();
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// AxHost calls this once the COM object exists. GetOcx returns that object, and the cast
        /// makes it callable through IFvxFormRotator3. A failed cast is caught and leaves ocx null,
        /// so every member then throws InvalidActiveXStateException instead of
        /// InvalidCastException.
        /// </summary>
        protected override void AttachInterfaces() {
            try {
                this.ocx = ((FVXCOMFORMROTATORLib.IFvxFormRotator3)(this.GetOcx()));
            }
            catch (System.Exception ) {
            }
        }
    }
    
    /// <summary>
    /// ClassInterfaceType.None makes COM see only the interfaces this class implements, here
    /// _IFvxFormRotatorEvents, which is the interface type CreateSink names for the connection
    /// point.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxFvxFormRotatorEventMulticaster : FVXCOMFORMROTATORLib._IFvxFormRotatorEvents {
        
        /// <summary>
        /// Owning control, set once in the constructor.
        /// </summary>
        private AxFvxFormRotator parent;

        /// <summary>
        /// Called from CreateSink with the control that creates it. Each CreateSink run builds a
        /// new instance tied to that same control.
        /// </summary>
        public AxFvxFormRotatorEventMulticaster(AxFvxFormRotator parent) {
            this.parent = parent;
        }
    }
}
