using System.Diagnostics;
using System.IO;
using Xunit;

namespace Enterprise.CsTests.Part012
{
    public class ConvertACADTests
    {
        /// <summary>Started as 005's AutoCAD route starts it, but without its Options argument: the program reads its arguments and exits 4.</summary>
        [Fact]
        public void AMissingArgumentEndsTheProgramWithExitCode4()
        {
            var folder = Path.Combine(Path.GetTempPath(), "e012-" + System.Guid.NewGuid().ToString("N")) + "/";
            var exe = Path.Combine(Path.GetDirectoryName(typeof(ConvertACADTests).Assembly.Location), "ConvertACAD.exe");
            var start = new ProcessStartInfo("mono", "\"" + exe + "\" \"file:=" + folder + "plan.dwg\" \"Attachedfile:=\" \"PathGeneration:=" + folder + "\"") { UseShellExecute = false };
            using (var p = Process.Start(start))
            {
                Assert.True(p.WaitForExit(60000));
                Assert.Equal(4, p.ExitCode);
            }
        }
    }
}
