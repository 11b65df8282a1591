using System;
using Xunit;

// The libraries' page loaders against the parts portal stand-in (started by test.sh), whose
// version page answers only a request that carries Basic credentials.
public class PageLoaderTests
{
    const string VersionPage = "https://partsportal.example/q/LLversionInfo.php?version=6.20";

    [Fact]
    public void Each_library_loads_a_page_with_Basic_authentication()
    {
        Assert.Equal("6.20", dspcbLibList.HttpPageLoader.LoadHttpPageWithBasicAuthentication(VersionPage, "api", "secret", "6.20"));
        Assert.Equal("6.20", epcLibList.WebPageLoader.LoadHttpPageWithBasicAuthentication(VersionPage, "api", "secret", "6.20"));
        Assert.Equal("6.20", plxLibList.HttpPageLoader.LoadHttpPageWithBasicAuthentication(VersionPage, "api", "secret"));
    }
}
