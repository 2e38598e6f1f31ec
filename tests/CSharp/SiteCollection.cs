using Site;
using Xunit;

// xUnit takes collection definitions from the test assembly only.
[CollectionDefinition("site")]
public class SiteCollection : ICollectionFixture<SiteFixture> { }
