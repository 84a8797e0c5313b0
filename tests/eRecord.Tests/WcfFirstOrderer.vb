Imports Xunit.Abstractions
Imports Xunit.Sdk

''' <summary>
''' Runs the recorders reached over WCF (trait Channel=WCF) before those reached over ASMX SOAP. Under Mono, in the
''' test runner's AppDomain, the first ASMX call loads System.Web's configuration, after which the WCF client
''' endpoints of the test's App.config are no longer found.
''' </summary>
Public Class WcfFirstOrderer
    Implements ITestCaseOrderer

    Public Function OrderTestCases(Of TTestCase As ITestCase)(testCases As IEnumerable(Of TTestCase)) As IEnumerable(Of TTestCase) Implements ITestCaseOrderer.OrderTestCases
        Return testCases.OrderBy(Function(t) If(t.Traits.ContainsKey("Channel") AndAlso t.Traits("Channel").Contains("WCF"), 0, 1)).
                         ThenBy(Function(t) t.TestMethod.Method.Name)
    End Function
End Class
