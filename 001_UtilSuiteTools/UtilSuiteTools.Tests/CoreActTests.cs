using Microsoft.Win32;
using Xunit;

namespace UtilSuite.Tools.Tests
{
	/// <summary>
	/// CoreAct with its own regwid, stored under the test key HKCU\Software\SecurityTests.UtilSuite, removed afterwards.
	/// </summary>
	public class CoreActTests : System.IDisposable
	{
		private const string Corp = "SecurityTests.UtilSuite";

		public void Dispose()
		{
			Registry.CurrentUser.DeleteSubKeyTree(@"Software\" + Corp, false);
		}

		[Fact]
		public void SetupThenCheckSystemIsTrue()
		{
			CoreAct ca = new CoreAct();
			ca.ProCorp = Corp;
			ca.Prostr = "CoreAct";
			Assert.False(ca.checkSystem());
			ca.setup(true);
			Assert.True(ca.setupDone);
			Assert.True(ca.checkSystem());
			Assert.Equal(10000, ca.Rw.ks("aaa", 0, false, false));
		}
	}
}
