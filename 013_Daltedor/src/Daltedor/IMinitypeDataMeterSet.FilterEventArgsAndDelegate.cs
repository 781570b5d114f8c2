/*
 * Carries a filter on/off flag as event data and declares a private parameterless delegate inside
 * the user control.
 */
using System;
using System.Windows.Forms;
using System.Security.Cryptography;
using System.Security.Permissions;
using System.Media;

namespace Daltedor
{
	public partial class IMinitypeDataMeterSet : UserControl
	{
        public class CustomLR5051FilterChangedEventArgs : EventArgs
        {
            /// <summary>
            /// Starts with the constructor's value, and the public setter lets any holder of the
            /// args change it later.
            /// </summary>
            private bool bFilterOn;

            public CustomLR5051FilterChangedEventArgs( bool b )
            {
                this.bFilterOn = b;
            }
        
            public bool Filter
            {
                get
                {
                    return this.bFilterOn;
                }

                set
                {
                    this.bFilterOn = value;
                }
            }
        }

		/// <summary>
		/// Private, so only the control's own members can use this delegate type.
		/// </summary>
		private delegate void ISetButtonUse();
	}
}
