namespace Brilavel.LR5000Utility
{
    internal static class ConstValue
    {
        /// <summary>
        /// Screen numbers of MainWindow.ShowOrHideChildWindow.
        /// </summary>
        public static class MainViewWindowFlagIndex
        {
            /// <summary>The start screen (IDefaultShowWindow).</summary>
            public const int IMainViewIndex = 0;
        }
    }
}
