Imports System.Drawing

''' <summary>The main window as the splash creates it. Needs a display (Xvfb under .ci/run).</summary>
Public Class XmlValFrmTests

    Private Shared Function Open() As XmlValFrm
        Dim f As New XmlValFrm
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub Start_ShowsVersionAndLastXsd()
        XMLOK.My.Settings.Xsd = Data("stock.xsd")
        Dim f = Open()
        Assert.Equal("XMLOK - Validar XML com XSD - v1.0.0", f.Text)
        Assert.Equal(Data("stock.xsd"), f.txXsd.Text)
        Assert.Equal("", f.txXml.Text)
        f.Close()
    End Sub
End Class
