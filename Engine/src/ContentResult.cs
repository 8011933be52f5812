/*
 * Plain data holders: one pairs group content with a success flag, reason and starting flag; the
 * other reports progress as current of max for a named group.
 */
namespace Engine
{
    using PluginFrameWork.Ads;

    public class ContentResult
    {
        public GroupContents Content { get; set; }

        public bool Result { get; set; }

        public string Reason { get; set; }

        public bool Starting { get; set; }
    }

    public class ContentProgress
    {
        public int Current { get; set; }
        public int Max { get; set; }
        public string Group { get; set; }
    }
}
