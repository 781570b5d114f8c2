namespace NotifyIconStructFile
{
    /// <summary>
    /// タスクトレイのデータ構造
    /// </summary>
    class NotifyIconStruct
    {
        /// <summary>
        /// 起動時のコマンド
        /// </summary>
        public struct NotifyIconCommand
        {
            /// <summary>
            /// 引数 tasktray で起動されたか否か（タスクトレイに常駐して起動する）
            /// </summary>
            public static bool m_bIsHaveTasktrayCommand = false;
        }
    }
}
