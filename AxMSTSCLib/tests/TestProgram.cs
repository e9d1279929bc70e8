using System.Threading;
using Xunit.Runner.InProc.SystemConsole;

static class TestProgram
{
    // xunit queues a shutdown watchdog as Run returns; under Mono, a process that exits while that
    // thread is still starting its timer aborts (SIGABRT). A short wait lets it reach its timer first.
    static int Main(string[] args)
    {
        int result = ConsoleRunner.Run(args).GetAwaiter().GetResult();
        Thread.Sleep(200);
        return result;
    }
}
