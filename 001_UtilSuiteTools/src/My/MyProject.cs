namespace UtilSuite.Tools.My
{
	/// <summary>
	/// My-namespace entry point: Application gives the running program's assembly information.
	/// </summary>
	[global::System.CodeDom.Compiler.GeneratedCode("MyTemplate", "8.0.0.0"), global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Never)]
	internal static class MyProject
	{
		private static readonly MyApplication m_application = new MyApplication();

		internal static MyApplication Application
		{
			get
			{
				return m_application;
			}
		}
	}
}
