' Lets the user pick an XSD and an XML file, remembers both paths and the window size in
' My.Settings, and starts validation through xmlFxOb. While the run lasts, Timer1 polls xmlFxOb
' for the line count, the error array and a running flag, and appends only the errors not yet
' shown. When the flag goes false, the timer stops, the button is restored and the XmlLin lines
' fill the grid. Picking an error that starts with "number:" jumps to that grid row.
Imports System
Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.Windows.Forms

Public Class XmlValFrm

    ''' <summary>
    ''' Shared by the click handlers and the timer; the timer reads progress from it between ticks.
    ''' </summary>
    Private xmlFxOb As New XmlFx
    ''' <summary>
    ''' Each tick writes a new GUID here. A tick started again through DoEvents replaces it, so the
    ''' outer loop sees the change and stops, and the newer tick carries on from pi.
    ''' </summary>
    Dim actId As String
    ''' <summary>
    ''' Set by a cancel click to stop the display loop; cleared only when the run is seen as
    ''' finished.
    ''' </summary>
    Dim valCan As Boolean
    ''' <summary>
    ''' Index of the next error to show. It starts at 1, so element 0 of the error array is never
    ''' listed. It moves forward before each Add, so a re-entered tick does not repeat an item.
    ''' </summary>
    Dim pi As Long

    ''' <summary>
    ''' The grid binds to public properties, so wrapping each line gives a single Xml column.
    ''' </summary>
    Private Structure XmlLin
        ' Declaration of a structure:'
            '- made up of a string
            '- with a private variable
            '- with mutator and accessor code
        Private m_Lin As String
        Public Property Xml() As String
            ' Mutator Code:'
            Set(ByVal value As String)
                m_Lin = value
            End Set
            ' Accessor Code:'
            Get
                Xml = m_Lin
            End Get
        End Property
        ''' <summary>
        ''' lin is untyped and is converted implicitly to String here.
        ''' </summary>
        Public Sub New(ByVal lin)
            m_Lin = lin
        End Sub
    End Structure

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim qsz As Size = My.Settings.MySize
        ' A zero width or height means no size was saved yet, so the designer size is kept.
        If (qsz.Width <> 0 And qsz.Height <> 0) Then
            Me.Size = qsz
        End If

    End Sub

    Private Sub XmlVal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "XMLOK - Validar XML com XSD - v" & Application.ProductVersion
        valCan = False
        ' Adicionar linkk
        LinkLabel1.Links.Clear()
        ' The link covers the whole label text, and its LinkData is the target that
        ' LinkLabel1_LinkClicked starts.
        LinkLabel1.Links.Add(0, LinkLabel1.Text.Length, "http://www.vendor.example")
        ' Get last file

        If My.Settings.Xsd <> "" Then txXsd.Text = My.Settings.Xsd

    End Sub

    Private Sub XmlValFrm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' When the window is maximized or minimized, Size shows that state, so RestoreBounds is
        ' stored instead and the next start opens at the normal size.
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.MySize = Me.Size
        Else
            My.Settings.MySize = Me.RestoreBounds.Size
        End If
        My.Settings.Save()
    End Sub

    Private Sub btXsdPsq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btXsdPsq.Click

        With ofDlg
            .Filter = "XSD files (*.xsd)|*.xsd|All files (*.*)|*.*"

            ' Reopens at the last XSD; otherwise offers a default name in the Ficheiros folder
            ' under the startup path.
            If My.Settings.Xsd <> "" Then
                .FileName = My.Settings.Xsd
                .InitialDirectory = System.IO.Path.GetDirectoryName(My.Settings.Xsd)
            Else
                .FileName = "SAF-T-PT-NOR.xsd"
                .InitialDirectory = Application.StartupPath & "\Ficheiros\"
            End If

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                My.Settings.Xsd = .FileName
                My.Settings.Save()
                txXsd.Text = .FileName
            End If
        End With

        Me.Activate()
    End Sub

    Private Sub btXmlPsq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btXmlPsq.Click

        With ofDlg
            .Filter = "XML files (*.xml)|*.xml|All files (*.*)|*.*"

            If My.Settings.Xml <> "" Then
                .FileName = My.Settings.Xml
                .InitialDirectory = System.IO.Path.GetDirectoryName(My.Settings.Xml)
            Else
                .InitialDirectory = Application.StartupPath & "\Ficheiros\"
            End If

            ' A new XML choice clears the earlier counts, errors and grid so old results don't
            ' show against another file.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                My.Settings.Xml = .FileName
                My.Settings.Save()
                txXml.Text = .FileName
                ssSup.Items(0).Text = "Linhas: " & "0"
                ssSup.Items(1).Text = "Erros: " & "0"
                lbRes.Items.Clear()
                DataGridView1.DataSource = Nothing
                DataGridView1.Rows.Clear()
                DataGridView1.Columns.Clear()
                TabControl1.SelectedTab = TabPage1
            End If
        End With

        Me.Activate()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim sInfo As New ProcessStartInfo(e.Link.LinkData.ToString)
        Process.Start(sInfo)
    End Sub

    Private Sub btValidar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btValidar.Click

        ' The button text doubles as the state: "Validar" starts a run, and any other text means
        ' cancel.
        If btValidar.Text = "Validar" Then

            ' Limpar resultados
            ssSup.Items(0).Text = "Linhas: " & "0"
            ssSup.Items(1).Text = "Erros: " & "0"
            lbRes.Items.Clear()
            DataGridView1.DataSource = Nothing
            DataGridView1.Rows.Clear()
            DataGridView1.Columns.Clear()
            TabControl1.SelectedTab = TabPage1

            ' Validar com XSD
            Dim res = xmlFxOb.XsdVal(txXsd.Text, txXml.Text, True)
            ' Polling starts only if XsdVal returns True.
            If res Then
                Me.Cursor = Cursors.AppStarting
                pi = 1
                btValidar.Text = "Cancelar"
                Timer1.Enabled = True
            Else
                lbRes.Items.Add("Erro ao executar validação.")
            End If
        Else
            ' The button stays disabled until a tick finds XsdValExe false.
            valCan = True
            btValidar.Enabled = False
            xmlFxOb.XmlValFim()
        End If

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.actId = Guid.NewGuid.ToString
        Dim actIdt = Me.actId
        Dim valExe = xmlFxOb.XsdValExe
        Dim valNli = xmlFxOb.XsdValNli
        Dim valErr = xmlFxOb.XsdValErr
        ' The upper bound is used as the error count because listing starts at 1; bounds 0..3 show
        ' "Erros: 3" and list items 1 to 3.
        Dim pc = UBound(valErr)
        ' The trailing 0 makes zero print as "0" rather than an empty string.
        Dim pf As String = "###,###,###,##0"
        ssSup.Items(0).Text = "Linhas: " & Format(valNli, pf)
        ssSup.Items(1).Text = "Erros: " & Format(pc, pf)
        ' Ver resultados
        Application.DoEvents()
        ' The loop resumes at pi, so each tick adds only the new errors; DoEvents keeps the form
        ' responsive but can fire Tick again.
        For i = pi To pc
            pi = i + 1
            lbRes.Items.Add(valErr(i))
            Application.DoEvents()
            If valCan = True Then Exit For
            If actIdt <> Me.actId Then
                Exit Sub
            End If
        Next
        ' Terminado?
        If Not valExe Then
            valCan = False
            Timer1.Enabled = False
            btValidar.Text = "Validar"
            btValidar.Enabled = True
            Me.Cursor = Cursors.Default

            If lbRes.Items.Count = 0 Then lbRes.Items.Add("- Validação concluida sem erros encontrados -")

            ' Carregar linhas da grid
            Dim zzi As Integer
            Dim lp2 As New List(Of XmlLin)
            ' Element 0 is skipped, so grid row n-1 holds XmlLin(n).
            For zzi = 1 To xmlFxOb.XmlLin.Length - 1
                lp2.Add(New XmlLin(xmlFxOb.XmlLin(zzi)))
            Next
            DataGridView1.DataSource = lp2
            DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            Application.DoEvents()

        End If
    End Sub

    Private Sub lbRes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbRes.SelectedIndexChanged
        If lbRes.SelectedItem Is Nothing Then Exit Sub
        ' "12: ..." selects row index 11, which holds XmlLin(12).
        Dim p = InStr(lbRes.SelectedItem, ":")
        If p = 0 OrElse Not IsNumeric(Strings.Left(lbRes.SelectedItem, p - 1)) Then Exit Sub
        Dim n As Long = CLng(Strings.Left(lbRes.SelectedItem, p - 1)) - 1
        ' Numbers outside the grid are ignored.
        If n < 0 OrElse n >= DataGridView1.Rows.Count Then Exit Sub
        TabControl1.SelectedTab = TabPage2
        DataGridView1.ClearSelection()
        DataGridView1.Rows(n).Selected = True
        DataGridView1.FirstDisplayedScrollingRowIndex = n
    End Sub

    ''' <summary>
    ''' Paints 1-based row numbers, right-aligned, in the row header.
    ''' </summary>
    Private Sub DataGridView1_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DataGridView1.RowPostPaint
        With DataGridView1
            Dim row As String
            Dim maxRow As String = .RowCount.ToString()
            Dim padLen As Int32 = maxRow.Length
            ' With 250 rows padLen is 3, so row 7 becomes "  7".
            row = Strings.Right(Space(padLen) & (e.RowIndex + 1).ToString(), padLen)
            Dim sizeMax As SizeF = e.Graphics.MeasureString(maxRow, .DefaultCellStyle.Font)
            Dim size2 As SizeF = e.Graphics.MeasureString(row, .DefaultCellStyle.Font)
            ' The header only widens, never shrinks, to fit the widest number plus 20 pixels.
            If .RowHeadersWidth < CInt(sizeMax.Width + 20) Then
                .RowHeadersWidth = CInt(sizeMax.Width + 20)
            End If
            ' The text ends at sizeMax.Width + 15 from the row's left edge and is centred
            ' vertically.
            e.Graphics.DrawString(row, .DefaultCellStyle.Font, _
            SystemBrushes.ControlText, e.RowBounds.Location.X + sizeMax.Width + 15 - size2.Width, _
            e.RowBounds.Location.Y + (e.RowBounds.Height - size2.Height) / 2.0F)
        End With
    End Sub

End Class
