/*
 * Exposes the Visual Basic Computer device object inside this project's My namespace, adding
 * nothing beyond the base constructor and hidden from editor browsing.
 */
namespace UtilSuite.Tools.My
{
	[global::System.CodeDom.Compiler.GeneratedCode("MyTemplate", "8.0.0.0"), global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Never)]
	internal class MyComputer : global::Microsoft.VisualBasic.Devices.Computer
	{
		[global::System.Diagnostics.DebuggerHidden, global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Never)]
		public MyComputer()
			: base()
		{
		}
	}
}
