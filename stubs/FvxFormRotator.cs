// Stand-in for the vision library's shape search control: the COM class behind CLSID
// 7049204E-DCF0-11D5-8E38-00024404787B, which AxFvxFormRotator creates through the AxHost
// stand-in and drives through IFvxFormRotator3. Its settings are kept and read back; the search
// itself is in FormSearch.cs.
using System;
using System.Runtime.InteropServices;
using FVDATASLib;

namespace FVXCOMFORMROTATORLib
{
    [Guid("7049204E-DCF0-11D5-8E38-00024404787B"), ClassInterface(ClassInterfaceType.None)]
    public partial class FvxFormRotator : IFvxFormRotator3
    {
        private int errorCode;
        private FORMROTATOR_FLAG_SWITCH detailedFlag = FORMROTATOR_FLAG_SWITCH.FL_SW_OFF;

        public int InpArea_SX { get; set; } = -1;
        public int InpArea_SY { get; set; } = -1;
        public int InpArea_EX { get; set; } = -1;
        public int InpArea_EY { get; set; } = -1;
        public int SearchNum { get; set; } = 1;
        public int ScoreThresh { get; set; } = 60;
        public MARK_PARAMETER_TYPE MarkType { get; set; } = MARK_PARAMETER_TYPE.GNRL_TYPE;
        public COLOR_PARAMETER_TYPE MarkColor { get; set; } = COLOR_PARAMETER_TYPE.AUTO_TYPE;
        public int AngleMin { get; set; } = -180;
        public int AngleMax { get; set; } = 180;
        public int ScaleMin { get; set; } = 100;
        public int ScaleMax { get; set; } = 100;
        public POLARITY_TYPE Polarity { get; set; } = POLARITY_TYPE.SAME_TYPE;
        public STD_AUTO_TYPE StdPtnAuto { get; set; } = STD_AUTO_TYPE.ON_TYPE;
        public int TimeOut { get; set; } = 5000;
        public int MatchFull { get; set; } = 5;
        public int MatchZero { get; set; } = 45;
        public int MatchRate { get; set; }
        public int EssThresh { get; set; } = 50;
        public int EdgeThreshold { get; set; } = -1;
        public int MarkProj { get; set; }
        public int EdgeMethod { get; set; }
        public int CrsMethod { get; set; }
        public int AssemblyNum { get; set; } = 5;

        public void GetErrReport(out int ErrRep)
        {
            ErrRep = errorCode;
        }

        public void GetPatternError(out int ErrRep)
        {
            ErrRep = errorCode;
        }

        /// <summary>Takes the area's corners from a rectangle; -1 corners mean the whole image.</summary>
        public void SetInspectArea(object pIData)
        {
            var area = (FvRectangle)pIData;
            InpArea_SX = (int)Math.Round(area.xs);
            InpArea_SY = (int)Math.Round(area.ys);
            InpArea_EX = (int)Math.Round(area.xe);
            InpArea_EY = (int)Math.Round(area.ye);
        }

        public void GetInspectArea(object pIData)
        {
            var area = (FvRectangle)pIData;
            area.xs = InpArea_SX;
            area.ys = InpArea_SY;
            area.xe = InpArea_EX;
            area.ye = InpArea_EY;
        }

        /// <summary>The control's own settings page has no stand-in; the settings are set in code.</summary>
        public void ShowPropertyPage()
        {
        }

        public void SetDetailedFlag(FORMROTATOR_FLAG_SWITCH Flag)
        {
            detailedFlag = Flag;
        }

        public FORMROTATOR_FLAG_SWITCH GetDetailedFlag()
        {
            return detailedFlag;
        }

        /// <summary>Records the code and throws as a failed COM call would.</summary>
        private void Fail(int code, string message)
        {
            errorCode = code;
            throw new COMException(message, code);
        }
    }
}
