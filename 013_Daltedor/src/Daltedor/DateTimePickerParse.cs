using System;
using System.Globalization;
using System.Windows.Forms;

namespace Daltedor
{
    /// <summary>
    /// Stands in for the Text setter of Windows Forms' DateTimePicker, which reads the text with
    /// DateTime.Parse in the current culture. Mono's setter reads only the picker's own display
    /// format, and the set editors give the pickers times written in other forms (stored times,
    /// times in the current culture).
    /// </summary>
    public class DateTimePickerParse : DateTimePicker
    {
        public override string Text
        {
            get
            {
                return base.Text;
            }
            set
            {
                if (string.IsNullOrEmpty(value))
                {
                    Value = DateTime.Now;
                }
                else
                {
                    Value = DateTime.Parse(value, CultureInfo.CurrentCulture);
                }
            }
        }
    }
}
