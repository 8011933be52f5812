/*
 * Defines the handler signature for progress reports: a sender plus ProgressStreamReportEventArgs.
 */
namespace ErrorReport
  {
  public delegate void ProgressStreamReportDelegate(object sender, ProgressStreamReportEventArgs args);
  }
