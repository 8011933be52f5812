Imports System.Data.SQLite
Imports Core.Common
Imports PluginFrameWork
Imports Engine.Database

''' <summary>
''' Reports step 57 through showStatus, then adds a nullable SKU text column to Templates with one
''' ALTER statement run by DatabaseController.
''' </summary>
Public Class Update57
  Public Shared Sub DoUpdates(showStatus As Action(Of String, Integer))
    showStatus.Invoke("Add SKU", 57)

    DatabaseController.Execute(
      <!--

ALTER TABLE Templates
  /* Existing templates get NULL. The later Templates rebuilds copy this column across. */
  ADD COLUMN SKU text;
      

-->.Trim)
  End Sub
End Class
