// The test classes of one assembly run one after another: Mono's WinForms is not safe with forms
// made on several test threads at once, which crashed a test host now and then.
[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]
