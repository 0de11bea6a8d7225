namespace HCCLib.My {
	[System.CodeDom.Compiler.GeneratedCodeAttribute("MyTemplate", "11.0.0.0")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)]
	internal class MyComputer : global::Microsoft.VisualBasic.Devices.Computer {
		[System.Diagnostics.DebuggerHidden()]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)]
		public MyComputer() : 
				base() {
		}
	}
}
