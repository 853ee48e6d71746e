// Stand-in for the outside complement.sync library (namespace complement.sync): the factory the
// program calls for its store master (Form1.StartupAndTimeline.vb PrepareForm).
namespace complement.sync
{
    public static class SynchronizerFactory
    {
        public static ISynchronizerMaster CreateMaster()
        {
            return new SynchronizerMaster();
        }
    }
}
