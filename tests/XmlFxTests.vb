Imports System.IO

Public Module TestData
    Public Function Data(ByVal name As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", name)
    End Function

    ''' <summary>
    ''' ConSit hands its result back through the second argument, so the helper returns whatever the
    ''' call left in vop; tests compare it against Long counts for line totals and Integer counts
    ''' for the others.
    ''' </summary>
    Public Function Sit(ByVal fx As XmlFx, ByVal tpv As String) As Object
        Dim vop As Object = Nothing
        fx.ConSit(tpv, vop)
        Return vop
    End Function

    ''' <summary>
    ''' The Object filled in by ConErr is returned as a String; tests index errors from 1 and expect
    ''' an empty string for 0 or past the last error.
    ''' </summary>
    Public Function Err(ByVal fx As XmlFx, ByVal idx As Integer) As String
        Dim vop As Object = Nothing
        fx.ConErr(idx, vop)
        Return vop
    End Function

    ''' <summary>
    ''' Same pattern as Err, but for rebuilt source lines; index 0 and indexes past the last line
    ''' come back as an empty string.
    ''' </summary>
    Public Function Vtx(ByVal fx As XmlFx, ByVal idx As Integer) As String
        Dim vop As Object = Nothing
        fx.ConVtx(idx, vop)
        Return vop
    End Function
End Module

''' <summary>Receives the late-bound progress calls of XmlFx.</summary>
Public Class CbkLog
    ''' <summary>
    ''' Each progress call is logged as "count/errors", which is the format the callback-spacing
    ''' test compares against.
    ''' </summary>
    Public Calls As New List(Of String)
    Public StopAt As Integer = 0
    Public Fx As XmlFx

    Public Sub Cbk_XmlFx_CntExe(ByVal cnt As Integer, ByVal cne As Integer)
        Calls.Add(cnt & "/" & cne)
        ' StopAt 0 turns stopping off; otherwise the first call reaching StopAt ends the run from
        ' inside the callback.
        If StopAt > 0 And cnt >= StopAt Then Fx.XmlValFim()
    End Sub
End Class

Public Class XmlFxTests

    Private Shared Sub WaitEnd(ByVal fx As XmlFx)
        ' A 20-second limit makes an asynchronous run that never ends fail the test instead of
        ' hanging it.
        Dim lim = Date.Now.AddSeconds(20)
        Do While fx.XsdValExe And Date.Now < lim
            Threading.Thread.Sleep(10)
        Loop
        Assert.False(fx.XsdValExe)
    End Sub

    <Fact>
    Public Sub ExeVal_InvalidFile_ReportsRealErrorsAndRebuiltLines()
        Dim fx As New XmlFx
        ' ExeVal returns 1 even when the file has validation errors, since the run itself
        ' finished; the line-count key also works in lower case with surrounding spaces.
        Assert.Equal(1, fx.ExeVal(Data("stock.xsd"), Data("stock.xml")))
        Assert.Equal(15L, Sit(fx, " num.lin "))
        Assert.Equal(2, Sit(fx, "NUM.ERR"))
        Assert.Equal(0, Sit(fx, "SIT.EXE"))
        ' Each error text starts with its line number padded to eight digits and ends with a
        ' quoted excerpt of the offending text.
        Assert.StartsWith("00000009: ", Err(fx, 1))
        Assert.EndsWith(" (""...<Qty>many..."")", Err(fx, 1))
        Assert.StartsWith("00000011: ", Err(fx, 2))
        Assert.Contains("code", Err(fx, 2))
        Assert.Equal("", Err(fx, 0))
        Assert.Equal("", Err(fx, 3))
        Assert.Equal("<?xml version=""1.0"" encoding=""utf-8""?>", Vtx(fx, 1))
        Assert.Equal("   <Item code=""A2"">", Vtx(fx, 7))
        Assert.Equal("      <Qty>many</Qty>", Vtx(fx, 9))
        Assert.Equal("</Stock>", Vtx(fx, 15))
        Assert.Equal("", Vtx(fx, 0))
        Assert.Equal("", Vtx(fx, 16))

        ' A file that is not well-formed stops the read with an error, not as valid.
        Dim bad = Path.Combine(Path.GetTempPath(), "xmlok-broken.xml")
        File.WriteAllText(bad, File.ReadAllText(Data("ok.xml")).Replace("</Item>", "</Itm>"))
        Assert.Equal(1, fx.ExeVal(Data("stock.xsd"), bad))
        Assert.Equal(1, Sit(fx, "NUM.ERR"))
        Assert.StartsWith("00000006: ", Err(fx, 1))
    End Sub

    <Fact>
    Public Sub ExeVal_ValidFileAfterInvalid_ClearsErrors()
        Dim fx As New XmlFx
        fx.ExeVal(Data("stock.xsd"), Data("stock.xml"))
        Assert.Equal(1, fx.ExeVal(Data("stock.xsd"), Data("ok.xml")))
        Assert.Equal(7L, Sit(fx, "NUM.LIN"))
        Assert.Equal(0, Sit(fx, "NUM.ERR"))
        ' XmlLin keeps slot 0 unused, so its length minus one equals the 7 lines of ok.xml.
        Assert.Equal(7, fx.XmlLin.Length - 1)
    End Sub

    <Fact>
    Public Sub XsdVal_MissingFile_IsRefusedWithNoLines()
        Dim fx As New XmlFx
        fx.ExeVal(Data("stock.xsd"), Data("stock.xml"))
        ' A missing XML file is refused and clears the 15 lines kept from the previous run.
        Assert.False(fx.XsdVal(Data("stock.xsd"), Data("none.xml")))
        Assert.Equal(0L, Sit(fx, "NUM.LIN"))
        Assert.Equal(0, fx.ExeVal(Data("none.xsd"), Data("stock.xml")))
    End Sub

    <Fact>
    Public Sub XsdVal_Async_RunsToTheEndAndCanBeStopped()
        Dim fx As New XmlFx
        ' A schema that doesn't load ends the run with an error, and the next run is accepted.
        Assert.True(fx.XsdVal(Data("stock.xml"), Data("ok.xml"), True))
        WaitEnd(fx)
        Assert.Equal(1, Sit(fx, "NUM.ERR"))

        Assert.True(fx.XsdVal(Data("stock.xsd"), Data("stock.xml"), True))
        WaitEnd(fx)
        Assert.Equal(15L, Sit(fx, "NUM.LIN"))
        Assert.Equal(2, Sit(fx, "NUM.ERR"))

        ' XmlValFim from the progress callback at line 5 ends the run there.
        Dim cbk As New CbkLog With {.StopAt = 5, .Fx = fx}
        fx.RegObCbk(cbk)
        fx.RegNciEve(1)
        Assert.True(fx.XsdVal(Data("stock.xsd"), Data("stock.xml"), True))
        WaitEnd(fx)
        Assert.Equal(5L, Sit(fx, "NUM.LIN"))
        Assert.Equal(0, Sit(fx, "NUM.ERR"))
    End Sub

    <Fact>
    Public Sub RegNciEve_CallsBackEveryNLinesAndAtTheEnd()
        Dim fx As New XmlFx, cbk As New CbkLog
        fx.RegObCbk(cbk)
        fx.RegNciEve(5)
        fx.ExeVal(Data("stock.xsd"), Data("stock.xml"))
        Assert.Equal({"5/0", "10/1", "15/2", "15/2"}, cbk.Calls)

        cbk.Calls.Clear()
        ' An interval of 0 turns off every callback, including the final one.
        fx.RegNciEve(0)
        fx.ExeVal(Data("stock.xsd"), Data("stock.xml"))
        Assert.Empty(cbk.Calls)
    End Sub

    <Fact>
    Public Sub SaftHash_DropsTheHashTextLinesOnlyForSaftFiles()
        Dim fx As New XmlFx
        fx.ExeVal(Data("stock.xsd"), Data("hash.xml"))
        Assert.Equal(8L, Sit(fx, "NUM.LIN"))
        Assert.Equal("   <Hash>abc" & vbLf & "def" & vbLf & "ghi</Hash>", Vtx(fx, 3))
        Assert.StartsWith("00000006: ", Err(fx, 1))
        Assert.EndsWith(" (""...<Qty>x..."")", Err(fx, 1))

        Dim other = Path.Combine(Path.GetTempPath(), "xmlok-nosaft.xml")
        File.WriteAllText(other, File.ReadAllText(Data("hash.xml")).Replace("schemaLocation=""urn:OECD", "other=""urn:OECD"))
        fx.ExeVal(Data("stock.xsd"), other)
        Assert.Equal(10L, Sit(fx, "NUM.LIN"))
        Assert.StartsWith("00000008: ", Err(fx, 1))
    End Sub
End Class
