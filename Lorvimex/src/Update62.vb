' Reports step 62 and deletes every ad row whose HIDDEN column is 0.
Imports System.Data.SQLite
Imports Core.Common
Imports PluginFrameWork
Imports Engine.Database

Public Class Update62
  Public Shared Sub DoUpdates(showStatus As Action(Of String, Integer))
    showStatus.Invoke("Removing bare-ads", 62)

DatabaseController.Execute(
  <!--

DELETE FROM ADS WHERE HIDDEN = 0;

-->.Trim)
  End Sub
End Class
