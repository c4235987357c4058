Imports Mivorio.Empresarial.Negocios.Faturamento.Enums

''' <summary>
''' Imports a registration by CNPJ from the CNPJ registration service (ConsultaCnpj, address in the
''' setting CnpjUrl; ReceitaWS or SEFAZ-RS, which adds the state registration) as a carrier: the
''' entity of that CNPJ becomes a carrier, or a new one is registered, and its code goes back in
''' Codigo_Pesquisado (0 when nothing was imported) for the caller's Localizar.
''' </summary>
Public Class frm_Busca_Dados_SRF
    Inherits System.Windows.Forms.Form

    Friend WithEvents txt_CNPJ As TextBox
    Friend WithEvents btn_Consultar As Button
    Friend WithEvents txt_Dados As TextBox
    Friend WithEvents btn_Importar As Button
    Friend WithEvents btn_Fechar As Button

    ''' <summary>
    ''' Selects between the SEFAZ-RS and Receita Federal lookups. It sets the caption, tells
    ''' ConsultaCnpj.Descricao whether to show the state registration, and decides whether the
    ''' service's IE is written to a new carrier.
    ''' </summary>
    Private ReadOnly TipoImportacao As EReceitaGovImportacaoCnpj

    ''' <summary>The registration last found; Nothing until a query succeeds.</summary>
    Private Dados As Dictionary(Of String, String)

    Public Sub New(nrCnpj As String, tipoImportacao As EReceitaGovImportacaoCnpj)
        Me.TipoImportacao = tipoImportacao
        ' MaxLength 18 fits a CNPJ typed with its punctuation, as 00.000.000/0000-00.
        txt_CNPJ = New TextBox With {.Name = "txt_CNPJ", .Text = nrCnpj, .Location = New Point(60, 12), .Size = New Size(160, 21), .MaxLength = 18}
        btn_Consultar = New Button With {.Name = "btn_Consultar", .Text = "Consultar", .Location = New Point(228, 11), .Size = New Size(90, 23)}
        txt_Dados = New TextBox With {.Name = "txt_Dados", .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical,
                                      .Location = New Point(12, 42), .Size = New Size(456, 170)}
        ' Importar stays disabled until a query succeeds; a new query disables it again.
        btn_Importar = New Button With {.Name = "btn_Importar", .Text = "Importar", .Enabled = False, .Location = New Point(292, 220), .Size = New Size(85, 25)}
        btn_Fechar = New Button With {.Name = "btn_Fechar", .Text = "Fechar", .Location = New Point(383, 220), .Size = New Size(85, 25)}
        Controls.AddRange(New Control() {New Label With {.Text = "CNPJ", .Location = New Point(12, 15), .AutoSize = True},
                                         txt_CNPJ, btn_Consultar, txt_Dados, btn_Importar, btn_Fechar})
        Name = "frm_Busca_Dados_SRF"
        Text = "Importar Cadastro - " & If(tipoImportacao = EReceitaGovImportacaoCnpj.ConsultaSefazRs, "SEFAZ-RS", "Receita Federal")
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        ClientSize = New Size(480, 255)
        ' Enter runs the query and Esc closes the screen.
        AcceptButton = btn_Consultar
        CancelButton = btn_Fechar
    End Sub

    Private Sub frm_Busca_Dados_SRF_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' A whole CNPJ brought from the calling screen is looked up at once.
        If txt_CNPJ.Text.Count(AddressOf Char.IsDigit) = 14 Then btn_Consultar.PerformClick()
    End Sub

    Private Sub btn_Consultar_Click(sender As Object, e As EventArgs) Handles btn_Consultar.Click
        ' The last result is cleared before querying, so a failed query leaves nothing that
        ' Importar could write.
        Dados = Nothing
        btn_Importar.Enabled = False
        txt_Dados.Text = ""
        Try
            Cursor = Cursors.WaitCursor
            Dados = ConsultaCnpj.Consultar(txt_CNPJ.Text)
        Catch ex As Exception
            ' The cursor is restored on both the failure path and the success path before
            ' returning.
            Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Exit Sub
        End Try
        Cursor = Cursors.Default
        txt_Dados.Text = ConsultaCnpj.Descricao(Dados, TipoImportacao = EReceitaGovImportacaoCnpj.ConsultaSefazRs)
        btn_Importar.Enabled = True
        btn_Importar.Focus()
    End Sub

    Private Sub btn_Importar_Click(sender As Object, e As EventArgs) Handles btn_Importar.Click
        Try
            If Dados Is Nothing Then Exit Sub

            ' LIMPAR_CNPJ_ALFANUMERICO is applied to both sides, so formatting differences don't
            ' stop a match; with no row the code is 0.
            Dim Rst As ADODB.Recordset = Funcoes.Executar_Consulta(CnBanco,
                "SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE DBO.LIMPAR_CNPJ_ALFANUMERICO(NR_CPFCNPJ) = DBO.LIMPAR_CNPJ_ALFANUMERICO(?)", Dados("cnpj"))
            Dim Cd_Entidade As Long = If(Rst.EOF, 0, CLng(Rst.Fields(0).Value))
            Rst.Close()

            ' With code 0 the query returns no row, and this empty client-side set receives
            ' AddNew; otherwise it holds the existing entity's row to update.
            Dim TbEntidade As New ADODB.Recordset With {.ActiveConnection = CnBanco, .CursorLocation = ADODB.CursorLocationEnum.adUseClient}
            TbEntidade.Open("SELECT TBL_ENTIDADES.* FROM DBO.TBL_ENTIDADES WHERE (CD_ENTIDADE = " & Cd_Entidade & ")",
                            CursorType:=ADODB.CursorTypeEnum.adOpenDynamic, LockType:=ADODB.LockTypeEnum.adLockPessimistic)
            With TbEntidade
                If Cd_Entidade = 0 Then
                    ' Not registered yet: a new carrier with the registration the service gave.
                    Rst = Funcoes.Executar_Consulta(CnBanco, "SELECT CD_CIDADE FROM DBO.TBL_ENDERECO_CIDADES WHERE CD_RAIS = ?", CInt(Val(Dados("ibge"))))
                    Dim Cd_Cidade As Object = If(Rst.EOF, DBNull.Value, Rst.Fields(0).Value)
                    Rst.Close()
                    ' Digits only: "(51) 3333-4444" gives "5133334444", so the DDD is "51" and the
                    ' number "33334444"; two or fewer digits set neither field.
                    Dim telefone = New String(Dados("telefone").Where(AddressOf Char.IsDigit).ToArray())
                    .AddNew()
                    .Fields("CD_USUARIO").Value = Codigo_Usuario
                    .Fields("CD_FILIAL").Value = Codigo_Filial
                    .Fields("NR_CPFCNPJ").Value = Dados("cnpj")
                    .Fields("DS_ENTIDADE").Value = Dados("nome")
                    ' A blank trade name falls back to the company name.
                    .Fields("DS_FANTASIA").Value = If(Dados("fantasia") <> "", Dados("fantasia"), Dados("nome"))
                    ' The state registration is kept only from a SEFAZ-RS query that returned one;
                    ' every other case is written as ISENTO.
                    .Fields("NR_IE").Value = If(TipoImportacao = EReceitaGovImportacaoCnpj.ConsultaSefazRs AndAlso Dados("ie") <> "", Dados("ie"), "ISENTO")
                    .Fields("NR_CEP").Value = Dados("cep")
                    .Fields("CD_CIDADE").Value = Cd_Cidade
                    .Fields("DS_ENDERECO").Value = Dados("logradouro")
                    ' A non-numeric street number, such as "S/N", is stored as null.
                    .Fields("NR_NUMERO").Value = If(IsNumeric(Dados("numero")), CObj(Dados("numero")), DBNull.Value)
                    .Fields("DS_COMPLEMENTO").Value = If(Dados("complemento") <> "", CObj(Dados("complemento")), DBNull.Value)
                    .Fields("DS_BAIRRO").Value = Dados("bairro")
                    If telefone.Length > 2 Then
                        .Fields("NR_DDD").Value = telefone.Substring(0, 2)
                        .Fields("NR_TELEFONE").Value = telefone.Substring(2)
                    End If
                    .Fields("DS_EMAIL").Value = Dados("email")
                    .Fields("X_ATIVO").Value = 1
                    .Fields("X_BLOQUEAR_NF_VENDA").Value = 0
                End If
                ' An entity already registered under this CNPJ (a client, a producer) becomes a carrier too.
                .Fields("X_TRANSPORTADOR").Value = 1
                ' The update stamps and the carrier flag are set on new and existing rows alike.
                .Fields("CD_USUARIOAT").Value = Codigo_Usuario
                .Fields("DT_ATUALIZACAO").Value = Busca_DataHora_Servidor(4)
                .Update()
                .Close()
            End With

            ' A new row's code comes from Busca_Identity after Update; an existing entity keeps
            ' its own code, which the caller then locates.
            Codigo_Pesquisado = If(Cd_Entidade = 0, Busca_Identity("TBL_ENTIDADES"), Cd_Entidade)
            Close()
        Catch ex As Exception
            ' On failure the error is reported and the screen stays open, with Codigo_Pesquisado
            ' not set here.
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Fechar_Click(sender As Object, e As EventArgs) Handles btn_Fechar.Click
        ' Closing without importing leaves Codigo_Pesquisado as the caller set it.
        Close()
    End Sub

End Class
