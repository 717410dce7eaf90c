// Stand-in for the update check that BackgroundChecker runs every five minutes (licence state, version and
// four texts hidden in the code, sent to the vendor's update server). The server is not here and no network call is made: the
// check always finds no newer version, raises nothing and changes no licence state.
public sealed class UpdateChecker
{
    public UpdateChecker(string hidden1, bool isLicensed, string hidden2, string hidden3, string version, string hidden4)
    {
    }

    public void Check()
    {
    }
}
