/*
 * Turns a Windows Forms Shortcut value into display text: digit keys are built by hand as modifier
 * prefixes plus the digit, and every other key goes through the Keys type converter.
 */
using System.ComponentModel;

using System.Windows.Forms;

namespace UtilCSharp
{
	/// <summary>
	/// CSharpUtil の概要の説明です。
	/// </summary>
	public class clsCSharpUtil
	{
		public clsCSharpUtil()
		{
		}

		public string GetShortcutText(Shortcut shortcut)
		{
			// The low 16 bits hold the key code.
			char keyCode = (char)((int)shortcut & 0x0000ffff);
				// 0x30 to 0x39 are the key codes of the digit keys 0 to 9; e.g. Ctrl with the 5
				// key gives Ctrl+5.
				if((keyCode >= 0x30) && (keyCode <= 0x39))
				{
					string str = "";
					int modifiers = (int)((int)shortcut & 0xFFFF0000);
					// Prefixes are added in Shift, Ctrl, Alt order from the Keys.Shift, Control
					// and Alt bits.
					if((modifiers & 0x00010000) != 0)	str += "Shift+";
					if((modifiers & 0x00020000) != 0)	str += "Ctrl+";
					if((modifiers & 0x00040000) != 0)	str += "Alt+";
					str += keyCode.ToString();
					return str;
				}
				else
				{
					return TypeDescriptor.GetConverter(typeof (Keys)).ConvertToString((Keys)shortcut);
				}

		}
	}
}
