Imports System.IO

Public Module TestData
    Public Function Data(ByVal name As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", name)
    End Function
End Module
