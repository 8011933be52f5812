' Reports step 55, then normalizes profile licenses and removes a duplicated profile.
Imports System.Data.SQLite
Imports Core.Common
Imports PluginFrameWork
Imports Engine.Database

Public Class Update55
  Public Shared Sub DoUpdates(showStatus As Action(Of String, Integer))
    showStatus.Invoke("Fix profile support", 55)

    DatabaseController.Execute((
      <!--
UPDATE PROFILES SET LICENSE = TRIM(LOWER(LICENSE));

-->).Trim)

    ' Runs after the normalization so licenses that differ only in case or surrounding spaces
    ' group together.
    DatabaseController.Execute((
      <!--
delete from profiles where id = (select max(id) from profiles group by license,name having count(id) > 1)
-->).Trim)

  End Sub
End Class
