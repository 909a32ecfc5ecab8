Imports System.Threading
Imports System.Xml
Imports System.Xml.Schema

''' <summary>
''' Validates an XML file against an XSD. It keeps the document rebuilt one entry per line, 1-based,
''' in XmlLin, and one error string per entry in XsdValErr. Progress goes to the object given to
''' RegObCbk.
''' </summary>
Public Class XmlFx
'Classe geral de uso (genérico, sem um uso genérico em mente!)

    Public DbgInf As String, DbgClsTip As String, DbgClsIde As String
    Public erCod As Object, erDes As Object 'Último erro

    Private obCbk As Object 'Apontador (ponteiro) para objecto de callback
    Public Event CntExe(ByVal cnt As Object, ByVal cne As Object)

    ''' <summary>
    ''' Progress interval in lines. 0 means no progress callbacks at all, not even the final one.
    ''' </summary>
    Private vopEveUsa As Integer

    'Para contar as linhas INJECTED
    Private usaInv As Object = False
    ''' <summary>
    ''' Lines dropped inside a multi-line Hash element. They are subtracted from reader line numbers
    ''' so indexes match the rebuilt lines.
    ''' </summary>
    Private cntInv As Object = 0

    Private xsdFic As String
    Private xmlFic As String

    Public Function FxIni(Optional ByRef arg As Object = "") As Object 'AFECTADA POR UMA REESCRITURA INTEIRA DA CLASSE XL
        Return 1
    End Function

    Public Function FxFim(Optional ByRef arg As Object = "") As Object 'AFECTADA POR UMA REESCRITURA INTEIRA DA CLASSE XL
        Return 1
    End Function

    Public Function DbgFx(ByRef arg As Object) As Object
        'Obtem um par arg-TimeOfDay (Disponível em: Depuração, Log, Operações Asynchronas...)
        Dim res As Object = ""

        res = arg & " - " & TimeOfDay

        Return res
    End Function

    Private _XsdValExe As Boolean = False
    Public ReadOnly Property XsdValExe() As Boolean
        Get
            Return _XsdValExe
        End Get
    End Property

    Private _Xml As String()
    Public ReadOnly Property XmlLin() As String()
        Get
            Return _Xml
        End Get
    End Property

    ''' <summary>
    ''' Index 0 is never filled after a run starts, so UBound equals the number of errors.
    ''' </summary>
    Private _XsdValErr() As String = New String() {}
    Public ReadOnly Property XsdValErr() As String()
        Get
            Return _XsdValErr
        End Get
    End Property

    Private _XsdValNli As Long
    Public ReadOnly Property XsdValNli() As Long
        Get
            Return _XsdValNli
        End Get
    End Property

    Public Sub New() 'Constructor
        vopEveUsa = 0 'Usa 0=Não (Default) 1=Sim
    End Sub

    Public Sub RegObCbk(ByVal cbk As Object)
        'Regista Objecto que Implementa a CallBackInterface com os métodos de Action: Progress

        On Error Resume Next

        obCbk = Nothing
        obCbk = cbk
    End Sub

    Public Sub RegNciEve(ByVal vop As Object) 'Notifica Correcto Evento: False (Sempre) - 0=Não (Default) ou Nº considerado De Evento a Correcto Evento
        'E.g. "vei"=Valor de Etapa De Interface; Vej=Valor de Etapa De Janela

        On Error Resume Next
        vopEveUsa = 0 'Usa Todos os Eventos - Usa 0=Não (Default) 1=Sim

        vopEveUsa = CInt(vop) '0=Não 1=Sim Ou Nº Evento
    End Sub

    ''' <summary>
    ''' 1 only means both files existed and validation ran. Whether errors were found is read
    ''' through ConSit "NUM.ERR".
    ''' </summary>
    Public Function ExeVal(ByVal xsd As String, ByVal xml As String) As Object
        'Permite Executar Chamados a Validador de Xml e Obter Infuenciar Msgs em Modo Visual OffLine.
        'Sai com 1 se Verificado com Xml Válido Ou  Ou 0 Se Verificado com Xml Inválido.
        'E.g. Xsd="c:\teste\AuditFile_Portugal_1.02_01.xsd" & Xml="c:\teste\Empresa.Xml"
        Dim res As Object = 0

        Select Case XsdVal(xsd, xml)
            Case True : res = 1 'Xml Válido
            Case Else : res = 0 'Caso Não Possível Arrumar erro Ou Sem Erro Ou Difícil... (Menos Certo)
        End Select

        Return res
    End Function

    Public Sub ConSit(ByVal tpv As Object, ByRef vop As Object)
        'Certificar Coerência no Acrescentamento de Itens 
        'Válidos a Partir da Opção que é Referenciada 
        'às Quais Essas Devem Ser Acrescentadas

        Select Case TxtAjc(tpv)
            Case "NUM.LIN" : vop = XsdValNli 'Nº de Linhas Verificadas
            Case "NUM.ERR" : vop = UBound(_XsdValErr) 'Nº de Erros Encontrados
            Case "SIT.EXE" 'Análise Completa
                Select Case XsdValExe
                    Case True : vop = 1 'Em Execução
                    Case Else : vop = 0 'Caso Execução Terminada Ok
                End Select
            Case Else : vop = 0
        End Select
    End Sub

    Public Sub ConVtx(ByVal idx As Object, ByRef vop As Object)
        'Obtem Linha do Xml Conforme o Indice - Gama 1 = Linha 1
        Dim nli As Integer = 0 'Linha Máximo de Onde se Pode Extrair Texto

        'Sai com Linha Se Índice Coerente Ou ""
        ConSit("NUM.LIN", nli)
        ' Valid range is 1 to NUM.LIN. Index 0 is never filled.
        If (idx > 0) And (idx <= nli) Then vop = _Xml(idx) Else vop = ""
    End Sub

    Public Sub ConErr(ByVal idx As Object, ByRef vop As Object)
        'Obtem String De Erro Ocorrido Conforme o Indice - Gama 1 = String 1
        Dim nli As Integer = 0 'Linha Máximo de Onde se Pode Extrair Texto

        'Sai com Linha Se Índice Coerente Ou ""
        ConSit("NUM.ERR", nli)
        If (idx > 0) And (idx <= nli) Then vop = _XsdValErr(idx) Else vop = ""
    End Sub

    ''' <summary>
    ''' False means already running or a file is missing. True means started, not that the XML is
    ''' valid.
    ''' </summary>
    Public Function XsdVal(ByVal xsdFic As String, ByVal xmlFic As String, Optional ByVal [async] As Boolean = False) As Boolean
        'Inicia Validação de Xml Com Xsd Segundo Caminhos Indicados. Caso Async = False (Default) Valida de Forma Sincronica.
        'Caso Async = True Valida de Forma Asincronica, Sendo Possível Consultar-se Sequencialmente, e.g. 
        '   Do While XsdValExe 'Permite Obter Dados Incrementalmente, e.g. voLin = XmlLin | voErr = XsdValErr
        '   Loop
        If _XsdValExe Then Return False
        ' Cleared before the file checks, so a refused run reports 0 lines.
        _XsdValNli = 0

        'Pré-Verificações de Input
        If Not IO.File.Exists(xsdFic) Or Not IO.File.Exists(xmlFic) Then Return False
        Me.xsdFic = xsdFic
        Me.xmlFic = xmlFic

        'Chama Execução
        ' Set before the thread starts, so a caller polling XsdValExe sees the run at once.
        _XsdValExe = True
        If [async] Then ThreadPool.QueueUserWorkItem(AddressOf XmlLerVal) Else XmlLerVal()
        Return True

    End Function

    Public Sub XmlValFim()
        'Permite Limpar Xml de Memória
        _XsdValExe = False

    End Sub

    Private Sub XmlLerVal()
        'Validação de Xml Com Xsd Segundo Caminhos Indicados.
        '   Núcleo de Execução que Valida Simultaneamente 
        '   um Xml Segundo um Esquema XSD
        'Serve para Validar a Intitade de 
        'Documentos XML//PT_AmbitoAuditoria

        Dim flg As Integer, per As Object
        usaInv = False : cntInv = 0

        Dim nlb As Integer = 0

        'Load Schema
        ' External resources referenced by the document are not resolved.
        Dim xsdSchemaCache As New XmlReaderSettings With {.ValidationType = ValidationType.Schema, .XmlResolver = Nothing}

        'Create and set XML reader and validator
        Dim xmlLoader As XmlTextReader = New XmlTextReader(xmlFic)
        Dim xmlValidator As XmlReader

        'Prepare to load and validate xml
        Try
            ReDim _XsdValErr(0)
            ReDim _Xml(100000)
            ' With Nothing, the namespace is taken from the schema's targetNamespace.
            xsdSchemaCache.Schemas.Add(Nothing, xsdFic)
            ' With a handler attached, validation errors go to ValidationCallBack instead of
            ' stopping the read with an exception. It must be set before the reader is created.
            AddHandler xsdSchemaCache.ValidationEventHandler, New ValidationEventHandler(AddressOf Me.ValidationCallBack)
            xmlValidator = XmlReader.Create(xmlLoader, xsdSchemaCache)
            '///Obtem Linhas de Texto do Documento Verificando Erros
            While xmlValidator.Read() And _XsdValExe
                _XsdValNli = xmlLoader.LineNumber - cntInv 'Obtem Número de Linha
                ' Nodes on the same line append to one entry. Only the first node of a new line
                ' sets the indent of 3 spaces per depth, e.g. depth 2 gives 6 spaces.
                If Not _XsdValNli = nlb Then 'Caso Tenha Entrado Um Linha Válida
                    nlb = _XsdValNli
                    If nlb > UBound(_Xml) Then
                        ReDim Preserve _Xml(nlb + 100000)
                    End If
                    _Xml(nlb) = Space(3 * xmlLoader.Depth)

                    'Envia de Forma a Permitir Cbks
                    EveExeOk_CntExe(nlb, per)
                End If

                'Constrói Valor da Linha
                Select Case xmlValidator.NodeType
                    Case XmlNodeType.XmlDeclaration
                        _Xml(nlb) &= "<?xml " & xmlValidator.Value & "?>"
                    Case XmlNodeType.Element
                        ' flg: 1 inside Hash, 2 when its text spans lines, 0 after its end tag.
                        If Trim(UCase(xmlValidator.Name)) = "HASH" Then flg = 1
                        _Xml(nlb) &= "<" & xmlValidator.Name
                        If xmlValidator.HasAttributes Then
                            xmlValidator.MoveToFirstAttribute()
                            Do
                              _Xml(nlb) &= " " & xmlValidator.Name & "=" & """" & xmlValidator.Value & """"
                              ' 56 is the length of the quoted prefix. Only files declaring this
                              ' namespace get the Hash line correction.
                              If Left(xmlValidator.Name & "=" & """" & xmlValidator.Value, 56) = "xmlns:schemaLocation=""urn:OECD:StandardAuditFile-Tax:PT_" Then
                                  usaInv = True
                              End If
                            Loop While (xmlValidator.MoveToNextAttribute)
                            xmlValidator.MoveToElement()
                        End If
                        _Xml(nlb) &= ">"
                    Case XmlNodeType.EndElement
                        If usaInv Then
                            If Trim(UCase(xmlValidator.Name)) = "HASH" Then
                                'Apenas considera Hash>Texto>Ultima linha """
                                If flg = 2 Then 'Contador de Linhas
                                    ' Two later lines are dropped from the count, and the end tag
                                    ' joins the entry two lines back.
                                    cntInv += 2
                                    nlb -= 2
                                End If
                                flg = 0
                            End If
                        End If
                        _Xml(nlb) &= "</" & xmlValidator.Name & ">"

                    Case XmlNodeType.Text
                        'Exception Handling
                        _Xml(nlb) &= xmlLoader.Value
                        If flg = 1 And InStr(xmlLoader.Value, vbLf) Then  'Mesmo Apenas Uma ("")
                            flg = 2
                        End If
                End Select
            End While

        Catch ex As Exception
            ' A schema that doesn't load or an XML that is not well-formed ends the run as an error.
            ReDim Preserve _XsdValErr(UBound(_XsdValErr) + 1)
            _XsdValErr(UBound(_XsdValErr)) = Right("00000000" & (xmlLoader.LineNumber - cntInv), 8) & ": " & ex.Message
        Finally
            ' Trims unused slots so UBound(XmlLin) is the last line built.
            ReDim Preserve _Xml(nlb) 'e.g. Libertação de Memória no Final
            xmlValidator = Nothing 'Release Memory
            xmlLoader.Close() 'close file
            xmlLoader = Nothing
            xsdSchemaCache = Nothing
        End Try

        ' Cleared before the final callback so the receiver sees the run as finished. frc=1 sends
        ' it whatever the interval.
        _XsdValExe = False
        EveExeOk_CntExe(nlb, per, 1)
    End Sub

    Private Sub ValidationCallBack(ByVal sender As Object, ByVal e As ValidationEventArgs)
        'Display validation error. In production Shall  call a rutine that cause notice 
        'to user with specific notes about what to do in this case
        Dim vop As String = "", idx As Object, nel As Long
        ' Same offset as XmlLerVal so the error points at the rebuilt line.
        idx = sender.LineNumber - cntInv

        nel = UBound(_XsdValErr) + 1
        ReDim Preserve _XsdValErr(nel)

        If Not Trim(_Xml(idx)) = "" Then vop = " (""..." & Trim(_Xml(idx)) & "..."")"
        _XsdValErr(nel) = Right("00000000" & idx, 8) & ": " & e.Message & vop 'e.g. "00000024: (...)"

    End Sub

    Public Function TxtAjc(ByRef vop As Object) As Object
        'Ajustar Texto para toUpper E Trimmed E Testar se Consta
        'Na String de Opções CSV Aquitanidades
        On Error Resume Next
        Dim res As String = ""

        res = UCase(Trim(vop))
        Return res
    End Function

    ''' <summary>
    ''' Returns 1 when cnt is a multiple of cic, or when frc is nonzero. cic of 0 or less always
    ''' returns 0, even with frc.
    ''' </summary>
    Private Function EveNciOk(ByVal cnt As Long, ByVal cic As Long, Optional ByVal frc As Integer = 0) As Object
        'Verifica Se Nº de Ciclos Está Dentro do Aceitável (Número Máximo)
        'E.g. Evento A Repetir Causa Erro Após Certos Ciclos...
        Dim vop As Integer = 1, resto As Integer = 0

        If cic <= 0 Then
            vop = 0 'Sem Limitação de borla = Não acção nenhuma
        Else
            resto = cnt Mod cic
            If frc = 0 Then
                If Not resto = 0 Then vop = 0 'Não acção nenhuma
            End If
        End If

        Return vop
    End Function

    Private Sub EveExeOk_CntExe(ByVal cnt As Long, ByVal cne As Long, Optional ByVal frc As Integer = 0) 'cnt=Contador Evento cic=Contador Ciclos.
        'Envia Mensagem a Barra ou janela Associadas Através de Painel de Zoom
        Dim ok As Integer

        ok = EveNciOk(cnt, vopEveUsa, frc) 'True ou False
        If ok = 1 Then
            ' The second argument is the current error count.
            EveExe_CntExe(cnt, UBound(_XsdValErr))
        End If
    End Sub

    Private Sub EveExe_CntExe(ByVal cnt As Long, ByVal cne As Long)
        'Mensagem
        On Error Resume Next
        Dim vpa As Integer = cnt, vpb As Integer = cne

        ' Late-bound call. Errors, including a missing callback object or a count beyond Integer,
        ' are ignored.
        obCbk.Cbk_XmlFx_CntExe(vpa, vpb)

    End Sub

End Class
