namespace HCCLib.My {
	internal partial class MyApplication {
	}
}
