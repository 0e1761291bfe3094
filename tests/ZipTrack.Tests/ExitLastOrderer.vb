Imports Xunit.Abstractions

<Assembly: TestCollectionOrderer("ZipTrack.Tests.ExitLastOrderer", "ZipTrack.Tests")>

''' <summary>
''' Runs FirstStartTests first, while no website is chosen yet, ExitTests, which closes the one
''' program, last, and the other test classes by name between them.
''' </summary>
Public Class ExitLastOrderer
    Implements ITestCollectionOrderer

    Public Function OrderTestCollections(ByVal collections As IEnumerable(Of ITestCollection)) As IEnumerable(Of ITestCollection) Implements ITestCollectionOrderer.OrderTestCollections
        Return collections.OrderBy(Function(c) If(c.DisplayName.EndsWith(".FirstStartTests"), 0, If(c.DisplayName.EndsWith(".ExitTests"), 2, 1))).ThenBy(Function(c) c.DisplayName)
    End Function
End Class
