Imports System.Threading
Imports PluginFrameWork
Imports Xunit

''' <summary>
''' These tests check PluginFrameWork's extensions on Task, CancellationToken and Double.
''' </summary>
Public Class PluginFrameWorkTests

    <Fact>
    Public Async Function LogPassesResultsAndExceptionsThrough() As Task
        Assert.Equal(42, Await Task.FromResult(42).Log())
        Dim failing As Task = Task.Run(Sub() Throw New InvalidOperationException("boom"))
        ' Log is expected to hand back the same task instance, so awaiting its result rethrows the
        ' task's own exception.
        Assert.Same(failing, failing.Log())
        Dim ex = Await Assert.ThrowsAsync(Of InvalidOperationException)(Function() failing.Log())
        Assert.Equal("boom", ex.Message)
    End Function

    <Fact>
    Public Async Function CreateChildCancelsAfterItsTimeout() As Task
        Dim child = CancellationToken.None.CreateChild(50)
        Assert.False(child.IsCancellationRequested)
        Await Task.Delay(500)
        Assert.True(child.IsCancellationRequested)
    End Function

    <Fact>
    Public Sub TryParseCurrencyReadsDutchAmounts()
        ' Building expected with ToString keeps the test valid whatever decimal separator the
        ' current culture uses.
        Dim expected = 12.5.ToString()
        Assert.Equal(expected, 0.0.TryParseCurrency("€ 12,50"))
        Assert.Equal("0", 0.0.TryParseCurrency("op aanvraag"))
    End Sub
End Class
