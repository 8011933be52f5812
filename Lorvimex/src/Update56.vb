Imports System.Data.SQLite
Imports Core.Common
Imports PluginFrameWork
Imports Engine.Database

Public Class Update56
  Public Shared Sub DoUpdates(showStatus As Action(Of String, Integer))
    showStatus.Invoke("Add features", 56)

    DatabaseController.Execute(
      <!--

ALTER TABLE Features
  ADD COLUMN Plugin text;

        /* Features take their ad's plugin name. The result is NULL when the referenced ad no */
        /* longer exists. */
        update features set plugin = (select pluginname from ads where ads.id = features.adid) where adid is not null and adid > 0;

        /* An adid of 0 or below -1 matches neither update and stays NULL. */
        update features set plugin = 'Marktplaats' where adid is null or adid = -1;

-->.Trim)

    DatabaseController.Execute(
      <!--
        update settings set value = 'Office 2016 Colorful' where name = 'skin';
-->.Trim)

  End Sub
End Class
