Imports System.Collections.ObjectModel
Imports PRIDARIX.CyriVik.Common
Imports Xunit

Public Class CommandLineArgumentsTests
    ''' <summary>
    ''' Wraps the values as the ReadOnlyCollection(Of String) that Contains takes, the type VB's
    ''' command-line argument list has.
    ''' </summary>
    Private Shared Function Args(ParamArray values As String()) As ReadOnlyCollection(Of String)
        Return New ReadOnlyCollection(Of String)(values)
    End Function

    <Fact>
    Public Sub ContainsAcceptsMinusAndSlashButOnlyExactSwitches()
        Assert.True(CommandLineArguments.Contains(Args("-cd"), CommandLineArguments.CreateDatabase))
        Assert.True(CommandLineArguments.Contains(Args("/h"), CommandLineArguments.Help))
        ' Switch names are case-sensitive: /h matches Help, -H does not.
        Assert.False(CommandLineArguments.Contains(Args("-H"), CommandLineArguments.Help))
        ' A switch without its - or / prefix is not recognised.
        Assert.False(CommandLineArguments.Contains(Args("udapp"), CommandLineArguments.UpdateApplication))
        ' A null argument list gives False rather than an exception.
        Assert.False(CommandLineArguments.Contains(Nothing, CommandLineArguments.Help))
    End Sub
End Class
