/*
 * Fixed settings shared by the recorder: a version number, expected lengths for INI header and
 * channel strings, the binary header length, a data size, the record file version, the Shift-JIS
 * encoding and the number of seconds in a day. Each private constant is exposed through a static
 * read-only property, so callers read these values but can never change them.
 */
using System;
using System.Text;
using System.Windows.Forms;

namespace Daltedor
{
    namespace OperationRecorder
    {
/// <summary>
/// <para>サーバ共通処理：</para>
/// <para>定数管理クラス</para>
/// </summary>
        public class ConstClass
        {
            private const ushort _VERSION = 100;		//バージョン（V1.00）

            private const int _INI_HEADER_LENGTH = 78;		//INIファイルのヘッダ文字列長さ
            private const int _INI_CH_LENGTH = 88;		//INIファイルのCH文字列長さ
            private const ushort _BIN_HEADER_LENGTH = 24;	//バイナリファイルのヘッダ長さ

            private const ushort _DATA_SIZE = 4;						// バイナリファイルの７の長さ
            private const uint _RecordDataVersion = 1;					//レコードバージョン

            /// <summary>
            /// バージョン
            /// </summary>
            public static ushort Version
            {
                get { return _VERSION; }
            }

            /// <summary>
            /// INIファイルのヘッダ文字列長さ
            /// </summary>
            public static int INI_HEADER_LENGTH
            {
                get { return _INI_HEADER_LENGTH; }
            }

            /// <summary>
            /// INIファイルのCH文字列長さ
            /// </summary>
            public static int INI_CH_LENGTH
            {
                get { return _INI_CH_LENGTH; }
            }

            /// <summary>
            /// バイナリファイルのヘッダ長さ
            /// </summary>
            public static ushort BIN_HEADER_LENGTH
            {
                get { return _BIN_HEADER_LENGTH; }
            }

            /// <summary>
            /// シフトJIS
            /// </summary>
            public static System.Text.Encoding Shiftjis
            {
                // A new lookup runs on every access, so callers that use it often may want to keep
                // the returned Encoding.
                get { return System.Text.Encoding.GetEncoding("shift_jis"); }
            }

            /// <summary>
            /// サイズチェックビット
            /// </summary>
            public static ushort DataSize
            {
                // Returns 4, the same value as the private constant above.
                get { return _DATA_SIZE; }
            }

            /// <summary>
            /// 変換するレコードデータファイルのバージョン
            /// </summary>
            public static uint RecordDataVersion
            {
                get { return _RecordDataVersion; }
            }

            /// <summary>
            /// 一日の秒数
            /// </summary>
            public const int C_OneDaySec = 24 * 60 * 60;
        }
    }
}
