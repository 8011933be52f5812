// Stand-in for ClickOnce's ApplicationDeployment (plain): Mono's System.Deployment.dll has no
// System.Deployment.Application, and nothing here is installed through ClickOnce, so the program is never
// network-deployed.
namespace System.Deployment.Application
{
    public sealed class ApplicationDeployment
    {
        public static bool IsNetworkDeployed => false;
    }
}
