Imports Engine.Database

Namespace Updates
    ''' <summary>
    ''' Brings an opened database up to date: runs each UpdateNN whose number is above the database's stored
    ''' "revision" (a global setting), in order, and stores the number after each one, so each runs once.
    ''' </summary>
    Public Class DatabaseUpdates
        Private Shared ReadOnly _log As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

        Private Shared ReadOnly _updates As New SortedList(Of Integer, Action(Of Action(Of String, Integer))) From {
            {55, AddressOf Update55.DoUpdates}, {56, AddressOf Update56.DoUpdates}, {57, AddressOf Update57.DoUpdates},
            {58, AddressOf Update58.DoUpdates}, {59, AddressOf Update59.DoUpdates}, {60, AddressOf Update60.DoUpdates},
            {61, AddressOf Update61.DoUpdates}, {62, AddressOf Update62.DoUpdates}, {63, AddressOf Update63.DoUpdates}}

        Public Shared Sub Process(Optional showStatus As Action(Of String, Integer) = Nothing)
            Dim revision As Integer
            Integer.TryParse(DatabaseController.GetGlobalSetting("revision", "0"), revision)
            For Each update In _updates.Where(Function(x) x.Key > revision)
                update.Value.Invoke(Sub(text, number)
                                        _log.Info("Database update {0}: {1}", number, text)
                                        showStatus?.Invoke(text, number)
                                    End Sub)
                DatabaseController.SaveGlobalSetting("revision", update.Key.ToString)
            Next
        End Sub
    End Class
End Namespace
