using System;
using System.Drawing;
using System.Windows.Forms;
using Brilavel.LR5000Utility;

namespace Daltedor
{
    /// <summary>The start screen, shown under the navigation bar until a screen is chosen.</summary>
    public class IDefaultShowWindow : IExplainWnd
    {
        public IDefaultShowWindow() : base(new Size(932, 474), null)
        {
            m_ExplainLabel.Text = ResClass.GetResourceManager("JalvoZa.Res_MainWindow.Res_MainWindow").GetString("Res_InvalidChildWindow");
        }
    }

    /// <summary>Reading a small data meter, no meter attached: the explanation over the screen.</summary>
    public class IMinitypeDataMeterReadNullEquipmentExplain : IExplainWnd
    {
        public IMinitypeDataMeterReadNullEquipmentExplain() : base(new Size(932, 70), null) { }
    }

    /// <summary>Reading a small data meter, no meter attached.</summary>
    public class IMinitypeDataMeterReadNullEquipmentShow : IExplainWnd
    {
        public IMinitypeDataMeterReadNullEquipmentShow()
            : base(new Size(712, 404), ResClass.GetResourceManager("JalvoZa.Res_DataMiniRead.Res_SelectDataMini").GetString("Res_btnReturn")) { }
    }

    /// <summary>Reading a small data meter: the explanation over the record choice.</summary>
    public class IMinitypeDataMeterReadSelectEquipmentExplain : IExplainWnd
    {
        public IMinitypeDataMeterReadSelectEquipmentExplain() : base(new Size(932, 70), null) { }
    }

    /// <summary>Reading a small data meter: the explanation over the choice of file and folder.</summary>
    public class IMinitypeDataMeterReadSelectEquipmentExplainTwo : IExplainWnd
    {
        public IMinitypeDataMeterReadSelectEquipmentExplainTwo() : base(new Size(932, 70), null) { }
    }

    /// <summary>Reading a data collector, no collector attached: the explanation over the screen.</summary>
    public class IDataCollectorReadNullEquipmentExplain : IExplainWnd
    {
        public IDataCollectorReadNullEquipmentExplain() : base(new Size(932, 70), null) { }
    }

    /// <summary>Reading a data collector, no collector attached.</summary>
    public class IDataCollectorReadNullEquipmentShow : IExplainWnd
    {
        public IDataCollectorReadNullEquipmentShow()
            : base(new Size(712, 404), ResClass.GetResourceManager("JalvoZa.Res_DataCollectorRead.Res_SelectCollector").GetString("Res_btnReturn")) { }
    }

    /// <summary>Reading a data collector: the explanation over the record choice.</summary>
    public class IDataCollectorReadSelectEquipmentExplain : IExplainWnd
    {
        public IDataCollectorReadSelectEquipmentExplain() : base(new Size(932, 70), null) { }
    }

    /// <summary>Data collector settings, no collector attached.</summary>
    public class IDataCollectorSetNullEquipmentWnd : IExplainWnd
    {
        public IDataCollectorSetNullEquipmentWnd()
            : base(new Size(712, 474), ResClass.GetResourceManager("JalvoZa.Res_MiniMachine.Res_IMDMSNullEquipmentWnd").GetString("Res_btnRtn")) { }
    }

    /// <summary>
    /// Reading a small data meter: the records of the chosen meter. The same screen as
    /// IMinitypeDataMeterReadSelectEquipmentTwo, shown when the records are saved as the options
    /// name them.
    /// </summary>
    public class IMinitypeDataMeterReadSelectEquipment : IMinitypeDataMeterReadSelectEquipmentTwo
    {
    }
}
