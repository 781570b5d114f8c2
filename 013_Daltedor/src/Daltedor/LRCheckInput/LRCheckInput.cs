using System;
using System.Windows.Forms;

namespace Daltedor.LRCheckInput
{
	/// <summary>
	/// 界面输入控制。
	/// </summary>
	public class LRCheckInput
	{
		/// <summary>
		/// 构造函数.
		/// </summary>
		/// <exception cref="none">
		/// 不应发生异常.
		/// </exception>
		LRCheckInput()
		{

		}
		#region 数字控制
		/// <summary>
		/// 修改单个文本框<para/>
		/// 能输入正负小数,其他任何字符禁止输入。
		/// </summary>
		/// <param name="txt">文本框</param>
		/// <exception cref="none">
		/// 不应发生异常.
		/// </exception>
		public static void CheckInputDigit(TextBox txt)
		{
			CheckInputDigits(txt);
		}
		/// <summary>
		/// 修改多个文本框<para/>
		/// 能输入正负小数,其他任何字符禁止输入。
		/// </summary>
		/// <param name="Arrtxt">文本框组</param>
		/// <exception cref="none">
		/// 不应发生异常.
		/// </exception>
		public static void CheckInputDigits(params TextBox[] Arrtxt)
		{
			foreach (TextBox tbx in Arrtxt)
			{
				// With shortcuts off, paste by keyboard or context menu is unavailable, so pasted
				// text cannot skip the KeyPress filter. Setting Text in code still can.
				tbx.ShortcutsEnabled = false;
				// Calling this twice on the same box adds the handler twice; the result is the
				// same, since each run only sets Handled.
				tbx.KeyPress += new KeyPressEventHandler(txtDigit_KeyPress);
			}
		}

		/// <summary>
		/// 数值控制.
		/// </summary>
		/// <param name="sender">文本框</param>
		/// <param name="e">事件</param>
		/// <exception cref="none">
		/// 不应发生异常.
		/// </exception>
		static void txtDigit_KeyPress(object sender, KeyPressEventArgs e)
		{
			// Digits and backspace (char 8) always pass; any other char is checked below.
			// char.IsNumber also accepts other Unicode numerals, such as full-width digits.
			if (!char.IsNumber(e.KeyChar) && e.KeyChar != 8)
			{
				TextBox tbx = (TextBox)sender;
				if (e.KeyChar == '.')
				{
					// A dot is refused in an empty or all-space box and at the very start of text.
					// So "5" then "." gives "5.", but a leading ".5" cannot be typed.
					if ((tbx.SelectionStart == 0 && tbx.Text.Trim() != "") || tbx.Text.Trim() == "")
					{
						e.Handled = true;
					}
					else if (tbx.Text.IndexOf('.') != -1)
					{
						e.Handled = true;
					}
				}
				else if (e.KeyChar == '-')
				{
					// Only one minus sign is allowed, and only at the caret's start position.
					// Typing "-" after "12" is refused, so the sign must be placed first or moved
					// to.
					if (tbx.Text.IndexOf('-') != -1)
					{
						e.Handled = true;
					}
					else if (tbx.SelectionStart != 0)
					{
						e.Handled = true;
					}
				}
				else
				{
					// Every other key is blocked, including Enter, Tab characters and Ctrl
					// combinations that arrive as control chars.
					e.Handled = true;
				}
			}
		}
		#endregion

		#region 文字控制
		/// <summary>
		/// 修改单个文本框<para/>
		/// 字母数字符号可以输入,汉字禁止输入。
		/// </summary>
		/// <param name="txt">文本框</param>
		/// <exception cref="none">
		/// 不应发生异常.
		/// </exception>
		public static void CheckInputChar(TextBox txt)
		{
			CheckInputChars(txt);
		}
		/// <summary>
		/// 修改多个文本框<para/>
		/// 字母数字符号可以输入,汉字禁止输入。
		/// </summary>
		/// <param name="Arrtxt">文本框组</param>
		/// <exception cref="none">
		/// 不应发生异常.
		/// </exception>
		public static void CheckInputChars(params TextBox[] Arrtxt)
		{
			foreach (TextBox tbx in Arrtxt)
			{
				tbx.ShortcutsEnabled = false;
				tbx.KeyPress += new KeyPressEventHandler(txtChar_KeyPress);
			}
		}

		/// <summary>
		/// 汉字控制.
		/// </summary>
		/// <param name="sender">文本框</param>
		/// <param name="e">事件</param>
		/// <exception cref="none">
		/// 不应发生异常.
		/// </exception>
		static void txtChar_KeyPress(object sender, KeyPressEventArgs e)
		{
			// Covers only the basic CJK block U+4E00 to U+9FA5; extension blocks and CJK
			// punctuation still pass.
			if ((e.KeyChar >= 0x4E00 && e.KeyChar <= 0x9FA5))	// 中文汉字
			{
				e.Handled = true;	// 禁止输入
			}
		}
		#endregion

        #region 数字字母控制
        /// <summary>
        /// 修改单个文本框<para/>
        /// 字母数字符号可以输入,汉字禁止输入。
        /// </summary>
        /// <param name="txt">文本框</param>
        /// <exception cref="none">
        /// 不应发生异常.
        /// </exception>
        public static void CheckInputNumChar(TextBox txt)
        {
            CheckInputNumChars(txt);
        }
        /// <summary>
        /// 修改多个文本框<para/>
        /// 字母数字符号可以输入,汉字禁止输入。
        /// </summary>
        /// <param name="Arrtxt">文本框组</param>
        /// <exception cref="none">
        /// 不应发生异常.
        /// </exception>
        public static void CheckInputNumChars(params TextBox[] Arrtxt)
        {
            foreach (TextBox tbx in Arrtxt)
            {
                tbx.ShortcutsEnabled = false;
                tbx.KeyPress += new KeyPressEventHandler(txtNumChar_KeyPress);
            }
        }

        /// <summary>
        /// 汉字控制.
        /// </summary>
        /// <param name="sender">文本框</param>
        /// <param name="e">事件</param>
        /// <exception cref="none">
        /// 不应发生异常.
        /// </exception>
        static void txtNumChar_KeyPress(object sender, KeyPressEventArgs e)
        {
            if ((e.KeyChar >= 0x4E00 && e.KeyChar <= 0x9FA5))	// 中文汉字
            {
                e.Handled = true;	// 禁止输入
            }
        }
        #endregion
	}
}
