using StarManager;
using Xunit;

public class FitsTests
{
    [Fact]
    public void Smoke()
    {
        var img = new RawImageSTF(3, 2);
        Assert.Equal(1, img.ColorPlanes);
    }
}
