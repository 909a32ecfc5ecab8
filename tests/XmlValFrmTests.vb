Imports System.Drawing

''' <summary>The main window as the splash creates it. Needs a display (Xvfb under .ci/run).</summary>
Public Class XmlValFrmTests

    ''' <summary>
    ''' DoEvents lets the window's load and show handlers run before a test inspects its controls.
    ''' </summary>
    Private Shared Function Open() As XmlValFrm
        Dim f As New XmlValFrm
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' While a run is active the button reads "Cancelar"; the run finishes through a form timer, so
    ''' the loop pumps messages until the text returns to "Validar" or 20 seconds pass.
    ''' </summary>
    Private Shared Sub Validate(ByVal f As XmlValFrm, ByVal xml As String)
        f.txXsd.Text = Data("stock.xsd")
        f.txXml.Text = xml
        f.btValidar.PerformClick()
        Assert.Equal("Cancelar", f.btValidar.Text)
        Dim lim = Date.Now.AddSeconds(20)
        Do While f.btValidar.Text <> "Validar" And Date.Now < lim
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Assert.Equal("Validar", f.btValidar.Text)
    End Sub

    <Fact>
    Public Sub Splash_FadesInWithTheVersion()
        Dim s As New XmlOK_Splash
        s.Show()
        Assert.Equal("v1.0.0", s.Label2.Text)
        Dim lim = Date.Now.AddSeconds(5)
        ' Waiting until opacity passes 0.05 and then checking that it is below 0.9 shows that the
        ' splash fades in rather than appearing fully opaque.
        Do While s.Opacity < 0.05 And Date.Now < lim
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Assert.InRange(s.Opacity, 0.05, 0.9)
        s.Close()
    End Sub

    <Fact>
    Public Sub Start_ShowsVersionAndLastXsd()
        ' The saved schema path must be set before opening, because the window reads it on start.
        XMLOK.My.Settings.Xsd = Data("stock.xsd")
        Dim f = Open()
        Assert.Equal("XMLOK - Validar XML com XSD - v1.0.0", f.Text)
        Assert.Equal(Data("stock.xsd"), f.txXsd.Text)
        Assert.Equal("", f.txXml.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Validar_RunsThroughTheTimerToTheEnd()
        Dim f = Open()
        Validate(f, Data("stock.xml"))
        Assert.Equal("Linhas: 15", f.sbZona1.Text)
        Assert.Equal("Erros: 2", f.sbZona2.Text)
        Assert.Equal(2, f.lbRes.Items.Count)
        Assert.StartsWith("00000009: ", f.lbRes.Items(0))
        Assert.StartsWith("00000011: ", f.lbRes.Items(1))
        Assert.Equal(15, f.DataGridView1.Rows.Count)
        Assert.Equal("      <Qty>many</Qty>", f.DataGridView1.Rows(8).Cells(0).Value)
        f.Close()
    End Sub

    <Fact>
    Public Sub SelectingAnError_ShowsItsLine()
        Dim f = Open()
        Validate(f, Data("stock.xml"))
        f.lbRes.SelectedIndex = 1
        Assert.Same(f.TabPage2, f.TabControl1.SelectedTab)
        Assert.True(f.DataGridView1.Rows(10).Selected)
        Assert.Equal(1, f.DataGridView1.SelectedRows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub Validar_ListsRefusedRunAndValidFile()
        Dim f = Open()
        f.txXml.Text = ""
        ' An empty XML path is refused at once, so the button never shows "Cancelar" and only the
        ' error message is listed.
        f.btValidar.PerformClick()
        Assert.Equal("Validar", f.btValidar.Text)
        Assert.Equal({"Erro ao executar validação."}, f.lbRes.Items.Cast(Of String))
        Validate(f, Data("ok.xml"))
        Assert.Equal({"- Validação concluida sem erros encontrados -"}, f.lbRes.Items.Cast(Of String))
        Assert.Equal("Erros: 0", f.sbZona2.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Closing_SavesSizeForTheNextWindow()
        Dim f = Open()
        ' Closing stores the size in MySize, and the next window opens at that size.
        f.Size = New Size(700, 610)
        f.Close()
        Assert.Equal(New Size(700, 610), XMLOK.My.Settings.MySize)
        Dim g = Open()
        Assert.Equal(New Size(700, 610), g.Size)
        g.Close()
    End Sub
End Class
