namespace Brilavel.LR5000Utility
{
    /// <summary>
    /// The screens of the navigation bar, numbered as MainWindow.ShowOrHideChildWindow and
    /// m_iCurrentShowID number them.
    /// </summary>
    internal enum ScreenKind
    {
        ML8000minitypeDataMeterSet = 1,
        ML8510DataColledtorSet = 2,
        SDCordSet = 3,
        ML8000minitypeDataMeterRead = 4,
        ML8510DataColledtorRead = 5,
        SDCordRead = 6,
        GraphDisplay = 7,
        DataOrganization = 8,
        OptionSetting = 9,
    }
}
