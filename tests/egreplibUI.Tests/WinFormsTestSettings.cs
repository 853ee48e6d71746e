using Xunit;

// WinForms under Mono crashes when forms are made on several threads at once, so the test classes of
// this assembly run one after the other.
[assembly: CollectionBehavior(DisableTestParallelization = true)]
