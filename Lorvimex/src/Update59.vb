' Reports step 59, then removes Kapaza data: ads whose plugin name is exactly Kapaza.be, plus
' settings and accounts that contain kapaza anywhere through LIKE.
Imports System.Data.SQLite
Imports Core.Common
Imports PluginFrameWork
Imports Engine.Database

Public Class Update59
  Public Shared Sub DoUpdates(showStatus As Action(Of String, Integer))
    showStatus.Invoke("Removing Kapaza", 59)

    DatabaseController.Execute((<!--DELETE FROM ADS WHERE PLUGINNAME = 'Kapaza.be';-->).Trim)
    DatabaseController.Execute((<!--delete from settings where name like '%kapaza%';-->).Trim)
    DatabaseController.Execute((<!--delete from accounts where pluginname like '%kapaza%';-->).Trim)
  End Sub
End Class
