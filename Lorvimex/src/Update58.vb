Imports System.Data.SQLite
Imports Core.Common
Imports PluginFrameWork
Imports Engine.Database

''' <summary>
''' Reports step 58 through showStatus, then adds an integer LorvimexGroupId column to AdLog with
''' one ALTER statement run by DatabaseController.
''' </summary>
Public Class Update58
  Public Shared Sub DoUpdates(showStatus As Action(Of String, Integer))
    showStatus.Invoke("Add Lorvimex group in log", 58)

    DatabaseController.Execute(
      <!--

ALTER TABLE AdLog
  /* Nullable with no default, so existing log rows get NULL. */
  ADD COLUMN LorvimexGroupId integer;
      

-->.Trim)
  End Sub
End Class
