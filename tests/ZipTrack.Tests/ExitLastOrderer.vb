Imports Xunit.Abstractions

<Assembly: TestCollectionOrderer("ZipTrack.Tests.ExitLastOrderer", "ZipTrack.Tests")>

''' <summary>
''' Runs the test classes by name, with ExitTests, which closes the one program, last.
''' </summary>
Public Class ExitLastOrderer
    Implements ITestCollectionOrderer

    Public Function OrderTestCollections(ByVal collections As IEnumerable(Of ITestCollection)) As IEnumerable(Of ITestCollection) Implements ITestCollectionOrderer.OrderTestCollections
        Return collections.OrderBy(Function(c) c.DisplayName.Contains("ExitTests")).ThenBy(Function(c) c.DisplayName)
    End Function
End Class
