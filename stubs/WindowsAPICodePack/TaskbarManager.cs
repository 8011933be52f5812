// Stand-in for the Windows API Code Pack's TaskbarManager (plain): there is no Windows taskbar here, so the
// progress is only kept.
namespace Microsoft.WindowsAPICodePack.Taskbar
{
    public sealed class TaskbarManager
    {
        public static TaskbarManager Instance { get; } = new TaskbarManager();

        public int ProgressValue { get; private set; }
        public int ProgressMaximum { get; private set; }

        public void SetProgressValue(int currentValue, int maximumValue)
        {
            ProgressValue = currentValue;
            ProgressMaximum = maximumValue;
        }
    }
}
