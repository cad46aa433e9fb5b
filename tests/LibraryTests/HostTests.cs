using System.IO;
using System.Runtime.InteropServices;
using Dravarel.MGDS;
using Xunit;

// The stand-in reads its files through the process environment, which these tests set.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace LibraryTests
{
    /// <summary>The wrapper's host-facing rules, against the host's stand-in (stubs/cadhost).</summary>
    public class HostTests
    {
        [DllImport("mgdslink10.dll")]
        static extern int CadhostReset();

        public HostTests()
        {
            string path = Path.Combine(Path.GetTempPath(), "cadhost-library-tests.txt");
            File.WriteAllText(path, "window Main\nphase 1 1\nlayer 1 Walls\nobject 11 Wall A\n");
            System.Environment.SetEnvironmentVariable("CADHOST_DRAWING", path);
            CadhostReset();
        }

        [Fact]
        public void AFailingCallRaisesTheHostsTextAndErrorPairs()
        {
            // The drawing holds only object 11, so 99 names no object.
            var ex = Assert.ThrowsAny<ApiException>(() => Cad.CurObject(1, 99));
            Assert.Equal("Invalid object link", ex.Message);
            Assert.Equal("Cad.CurObject", ex.ApiFunction);
            Assert.True(ex.ErrorOccurred(AppErrorType.MGDS, AppError.InvalidObjLink));
        }

        [Fact]
        public void ThePhaseWalkEndsWithFalseWithoutThrowing()
        {
            // The file declares one phase, so asking for phase 2 ends the walk.
            Assert.True(Cad.CurPhaseNum(1));
            Assert.False(Cad.CurPhaseNum(2));
        }

        [Fact]
        public void ConversationStartsStopsAndRefusesAnUnknownSession()
        {
            var first = new Conversation();
            var second = new Conversation();
            first.Start();
            second.Start();
            Assert.True(first.Started && second.Started);
            second.Stop();
            first.Stop();
            Assert.False(first.Started);
            var ex = Assert.ThrowsAny<ApiException>(() => new Conversation().Start(7, 100));
            Assert.Equal("Could not start a conversation with the host.", ex.Message);
        }
    }
}
