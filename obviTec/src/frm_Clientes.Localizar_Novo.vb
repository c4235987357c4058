' Loads one client record from the SEL_CLIENTES view into the form, resets the form for a new
' entry, normalises the two rate boxes, and releases the recordsets when the form closes.
' Localizar reads the shared Codigo_Pesquisado and opens TbClientes filtered by it. It copies the
' columns into text boxes, combos and labels, then clears the code and calls Controla_Botoes(4).
' Novo may first offer to save through Gravar, closes TbClientes when asked to, then calls
' Type_Cast, Controla_Botoes(1) and Formata_Campos in that order. Each routine reports progress on
' frm_Principal's status bar and sends any exception, with its own method name, to Trata_Erros.
Imports ADODB

Partial Public Class frm_Clientes
    Inherits System.Windows.Forms.Form

#Region "Rotinas"

    Private Sub Localizar()

        Try

            ' With no code to look up, the method returns before touching the form, the status bar
            ' or the recordset.
            If Codigo_Pesquisado = Nothing Then

                Exit Sub

            End If

            Type_Cast(Me)

            ' This message stays on screen if anything below throws, because "Pronto." is only set
            ' at the end of the Try block.
            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Buscando Registro."

            '' FAZ A INSTRUÇÃO SQL

            With TbClientes

                ' An ADO recordset must be closed before it can be opened again, so a record left
                ' over from an earlier search is closed first.
                If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()

                ' CLng plus the invariant culture puts the code in as a plain integer, so 57
                ' becomes "WHERE (CD_ENTIDADE = 57)". A value that CLng cannot convert throws and
                ' ends up in Trata_Erros.
                Dim Comando As String = "SELECT SEL_CLIENTES.* FROM DBO.SEL_CLIENTES WHERE (CD_ENTIDADE = " & CLng(Codigo_Pesquisado).ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"

                ' If no row matches, the recordset is at EOF and the first .Fields read throws, so
                ' the form is left partly reset and the error is reported.
                .Open(Comando,, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic)

                ' The shared code is cleared as soon as the query has run, so a later call without
                ' a new search stops at the guard above.
                Variaveis.Codigo_Pesquisado = Nothing : Comando = String.Empty

                '' PREENCHE OS CÓDIGOS

                If IsNumeric(.Fields("CD_ENTIDADE").Value) Then Me.lbl_Cod.Text = .Fields("CD_ENTIDADE").Value

                ' Numeric columns are copied only when IsNumeric accepts them. A NULL column fails
                ' that test and leaves the control as it was after Type_Cast.
                If IsNumeric(.Fields("CD_CIDADE").Value) Then Me.txt_Cidade.Text = .Fields("CD_CIDADE").Value

                If IsNumeric(.Fields("NR_NUMERO").Value) Then Me.txt_Numero.Text = .Fields("NR_NUMERO").Value

                If IsNumeric(.Fields("CD_REGIAO").Value) Then Me.txt_Regiao.Text = .Fields("CD_REGIAO").Value

                If IsNumeric(.Fields("CD_ORIGEM").Value) Then Me.txt_Origem.Text = .Fields("CD_ORIGEM").Value

                If IsNumeric(.Fields("CD_ATIVIDADE_FEDERAL").Value) Then Me.txt_Atividade.Text = .Fields("CD_ATIVIDADE_FEDERAL").Value

                If IsNumeric(.Fields("NR_MELHOR_DIA").Value) Then Me.txt_NrMelhor_Dia.Text = .Fields("NR_MELHOR_DIA").Value

                If IsNumeric(.Fields("CD_TIPO").Value) Then Me.txt_Tipo.Text = .Fields("CD_TIPO").Value

                If IsNumeric(.Fields("CD_CLASSIFICACAO").Value) Then Me.txt_Classificacao.Text = .Fields("CD_CLASSIFICACAO").Value

                If IsNumeric(.Fields("AL_FUNRURAL").Value) Then txt_PrFunrural.Text = .Fields("AL_FUNRURAL").Value

                If IsNumeric(.Fields("AL_SENAR").Value) Then Me.txtAliquotaSenar.Text = .Fields("AL_SENAR").Value

                '' PREENCHE OS CAMPOS

                If IsDate(.Fields("DT_CADASTRO").Value) Then Me.lbl_DtCadastro.Text = .Fields("DT_CADASTRO").Value

                ' Date columns are checked with IsDate and then shown as text through VB's
                ' implicit date-to-string conversion.
                If IsDate(.Fields("DT_ATUALIZACAO").Value) Then Me.lbl_DtAtualizacao.Text = .Fields("DT_ATUALIZACAO").Value

                ' Text columns are guarded only against DBNull, so an empty string still
                ' overwrites the control.
                If Not IsDBNull(.Fields("DS_ENTIDADE").Value) Then Me.txt_Entidade.Text = .Fields("DS_ENTIDADE").Value

                If Not IsDBNull(.Fields("NR_IE").Value) Then Me.txt_IE.Text = .Fields("NR_IE").Value

                If Not IsDBNull(.Fields("NR_CPFCNPJ").Value) Then Me.txt_NrCNPJ.Text = .Fields("NR_CPFCNPJ").Value

                If Not IsDBNull(.Fields("DS_FANTASIA").Value) Then Me.txt_Fantasia.Text = .Fields("DS_FANTASIA").Value

                If Not IsDBNull(.Fields("NR_CEP").Value) Then Me.txt_CEP.Text = .Fields("NR_CEP").Value

                If Not IsDBNull(.Fields("DS_ENDERECO").Value) Then Me.txt_Endereco.Text = .Fields("DS_ENDERECO").Value

                If Not IsDBNull(.Fields("NR_CAIXAPOSTAL").Value) Then Me.txt_CxPostal.Text = .Fields("NR_CAIXAPOSTAL").Value

                If Not IsDBNull(.Fields("DS_COMPLEMENTO").Value) Then Me.txt_Complemento.Text = .Fields("DS_COMPLEMENTO").Value

                If Not IsDBNull(.Fields("DS_BAIRRO").Value) Then Me.txt_Bairro.Text = .Fields("DS_BAIRRO").Value

                If Not IsDBNull(.Fields("DS_LETRA").Value) Then Me.txt_Letra.Text = .Fields("DS_LETRA").Value

                If Not IsDBNull(.Fields("NR_INSCMUNICIPAL").Value) Then Me.txt_InscMunicipal.Text = .Fields("NR_INSCMUNICIPAL").Value

                If Not IsDBNull(.Fields("NR_IE_SUBSTITUTO").Value) Then Me.txt_IE_Subs_Tributario.Text = .Fields("NR_IE_SUBSTITUTO").Value

                If Not IsDBNull(.Fields("NR_IE_SUFRAMA").Value) Then Me.txt_Suframa.Text = .Fields("NR_IE_SUFRAMA").Value

                If Not IsDBNull(.Fields("NR_IE_PRODUTOR_RURAL").Value) Then Me.txt_IEProdutor_Rural.Text = .Fields("NR_IE_PRODUTOR_RURAL").Value

                If Not IsDBNull(.Fields("NR_DDD").Value) Then Me.txt_DDD.Text = .Fields("NR_DDD").Value

                If Not IsDBNull(.Fields("NR_TELEFONE").Value) Then Me.txt_Telefone.Text = .Fields("NR_TELEFONE").Value

                If Not IsDBNull(.Fields("NR_FAX").Value) Then Me.txt_Fax.Text = .Fields("NR_FAX").Value

                If Not IsDBNull(.Fields("NR_CELULAR").Value) Then Me.txt_Celular.Text = .Fields("NR_CELULAR").Value

                If Not IsDBNull(.Fields("DS_HOME_PAGE").Value) Then Me.txt_Site.Text = .Fields("DS_HOME_PAGE").Value

                If Not IsDBNull(.Fields("DS_EMAIL").Value) Then Me.txt_Email.Text = .Fields("DS_EMAIL").Value

                If Not IsDBNull(.Fields("DS_OBS").Value) Then Me.txt_OBS.Text = .Fields("DS_OBS").Value

                If Not IsDBNull(.Fields("DS_CONTATO").Value) Then txt_Contato.Text = .Fields("DS_CONTATO").Value

                '' COMBOS

                cmb_FaturamentoBloqueado.SelectedIndex = Convert.ToInt32(.Fields("X_FATURAMENTO_BLOQUEADO").Value)

                ' The flag columns go straight into SelectedIndex with no null check. They must
                ' hold integers within each combo's item range, for example 0 for the first item
                ' and 1 for the second; DBNull or an out-of-range value throws.
                cmb_Ativo.SelectedIndex = Convert.ToInt32(.Fields("X_ATIVO").Value)

                cmb_Produtor.SelectedIndex = Convert.ToInt32(.Fields("X_PRODUTOR_RURAL").Value)

                ' The raw value is kept in the form-level X_ESTRANGEIRA rather than in a control.
                X_ESTRANGEIRA = .Fields("X_ESTRANGEIRA").Value

                If IsNumeric(.Fields("NR_NUMERO_COBRANCA").Value) Then Me.txt_Numero_Cobranca.Text = .Fields("NR_NUMERO_COBRANCA").Value

                If IsNumeric(.Fields("CD_CIDADE_COBRANCA").Value) Then Me.txt_Cidade_Cobranca.Text = .Fields("CD_CIDADE_COBRANCA").Value

                '' DADOS DE COBRANÇA

                If Not IsDBNull(.Fields("DS_COMPLEMENTO_COBRANCA").Value) Then Me.txt_Complemento_Cobranca.Text = .Fields("DS_COMPLEMENTO_COBRANCA").Value

                If Not IsDBNull(.Fields("DS_ENDERECO_COBRANCA").Value) Then Me.txt_Endereco_Cobranca.Text = .Fields("DS_ENDERECO_COBRANCA").Value

                If Not IsDBNull(.Fields("NR_CAIXAPOSTAL_COBRANCA").Value) Then Me.txt_CxPostal_Cobranca.Text = .Fields("NR_CAIXAPOSTAL_COBRANCA").Value

                If Not IsDBNull(.Fields("DS_BAIRRO_COBRANCA").Value) Then Me.txt_Bairro_Cobranca.Text = .Fields("DS_BAIRRO_COBRANCA").Value

                If Not IsDBNull(.Fields("NR_CEP_COBRANCA").Value) Then Me.txt_CEP_Cobranca.Text = .Fields("NR_CEP_COBRANCA").Value

                If Not IsDBNull(.Fields("DS_LETRA_COBRANCA").Value) Then Me.txt_Letra_Cobranca.Text = .Fields("DS_LETRA_COBRANCA").Value

                '' PREENCHE OS LABELS

                frm_Principal.st_Status.Text = "Aguarde... Atualizando Relacionamentos."

                ' DoEvents lets the status text repaint before the remaining label columns are
                ' read.
                Application.DoEvents()

                If Not IsDBNull(.Fields("DS_LOGIN").Value) Then Me.lbl_Usuario.Text = .Fields("DS_LOGIN").Value

                If Not IsDBNull(.Fields("DS_LOGINAT").Value) Then Me.lbl_UsuarioAt.Text = .Fields("DS_LOGINAT").Value

                ' Only DS_CIDADE is tested for NULL; DS_UF is appended after a slash, as in
                ' "Campinas/SP".
                If Not IsDBNull(.Fields("DS_CIDADE").Value) Then Me.lbl_Cidade.Text = .Fields("DS_CIDADE").Value & "/" & .Fields("DS_UF").Value

                If Not IsDBNull(.Fields("DS_REGIAO").Value) Then Me.lbl_Regiao.Text = .Fields("DS_REGIAO").Value

                If Not IsDBNull(.Fields("DS_ORIGEM").Value) Then Me.lbl_Origem.Text = .Fields("DS_ORIGEM").Value

                If Not IsDBNull(.Fields("DS_ATIVIDADE_FEDERAL").Value) Then Me.lbl_Atividade.Text = .Fields("DS_ATIVIDADE_FEDERAL").Value

                If Not IsDBNull(.Fields("DS_CIDADE_COBRANCA").Value) Then Me.lbl_Cidade_Cobranca.Text = .Fields("DS_CIDADE_COBRANCA").Value

                If Not IsDBNull(.Fields("DS_TIPO").Value) Then Me.lbl_Tipo.Text = .Fields("DS_TIPO").Value

                If Not IsDBNull(.Fields("DS_CLASSIFICACAO").Value) Then Me.lbl_Classificacao.Text = .Fields("DS_CLASSIFICACAO").Value

            End With

            ' The active control's text is captured only after all fields are filled, so it
            ' reflects the loaded record. Controla_Botoes(4) then sets the buttons for a displayed
            ' record.
            txt_DescCampo = Me.ActiveControl.Text : Controla_Botoes(4)

            frm_Principal.sta_Menu.Items(0).Text = "Pronto."

        Catch Ex As Exception

            ' GetCurrentMethod gives "Localizar" here, which tells the error handler which routine
            ' failed.
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Comando is a Byte, so Nothing means 0. With 0 the user is checked for unsaved work; with 2
    ''' the client recordset is closed; any other value skips both steps.
    ''' </summary>
    Private Sub Novo(ByVal Comando As Byte)

        Try

            frm_Principal.st_Status.Text = "Aguarde... Adicionando Novo Registro."

            Application.DoEvents()

            If Comando = Nothing Then

                ' With 0, a disabled New button aborts the whole reset and leaves the current form
                ' untouched.
                If Not btn_Novo.Enabled Then Exit Sub

                If btn_Editar.Enabled = False Then

                    ' A disabled Edit button is the cue to offer a save. Answering No discards the
                    ' data, and the reset carries on either way.
                    If MsgBox("Salvar Registro?", vbQuestion + vbYesNo, My.Application.Info.Title) = vbYes Then Call Gravar(Nothing)

                End If

            End If

            If Comando = 2 Then

                ' Closing here means a later Localizar starts from a closed recordset; other
                ' values of Comando leave it open.
                If TbClientes.State = ADODB.ObjectStateEnum.adStateOpen Then TbClientes.Close() '' FECHA A TABELA DE CLIENTES

            End If

            ' Type_Cast runs before Formata_Campos, so the rate boxes are formatted after the form
            ' has been reset.
            Type_Cast(Me)

            Controla_Botoes(1)

            Formata_Campos()

            frm_Principal.st_Status.Text = "Pronto."

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try

    End Sub

    Private Sub Formata_Campos()

        Try

            frm_Principal.st_Status.Text = "Aguarde... Formatando Campos."

            Application.DoEvents()

            ' Empty or non-numeric text, such as "", is replaced by 0 so the Format call below
            ' always receives a number.
            If IsNumeric(txt_PrFunrural.Text) = False Then

                txt_PrFunrural.Text = 0

            End If

            If IsNumeric(txtAliquotaSenar.Text) = False Then

                txtAliquotaSenar.Text = 0

            End If

            ' Both rates are always rewritten with the named "Standard" format, on new records and
            ' whenever this routine is called.
            txt_PrFunrural.Text = Format(txt_PrFunrural.Text, "Standard")

            txtAliquotaSenar.Text = Format(txtAliquotaSenar.Text, "Standard")

            frm_Principal.st_Status.Text = "Pronto."

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try

    End Sub

#End Region

#Region "Fechamento"

    ' *********************************************************************************************************
    ' ROTINAS DE FECHAMENTO
    ' *********************************************************************************************************

    Private Sub frm_Clientes_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Each recordset is closed only if it is open and then set to Nothing. Libera_Form runs
        ' last, after both tables are released.
        Try

            '' FECHA AS TABELAS

            If TbClientes.State = ADODB.ObjectStateEnum.adStateOpen Then TbClientes.Close()

            TbClientes = Nothing

            ' If TbPermissoes is already Nothing, reading State throws, the handler reports it,
            ' and Libera_Form is skipped.
            If TbPermissoes.State = ADODB.ObjectStateEnum.adStateOpen Then TbPermissoes.Close()

            TbPermissoes = Nothing

            '' LIBERA MEMÓRIA

            Call Libera_Form(Me)

        Catch Ex As Exception

            ' Errors while closing are reported like the others but do not cancel the close, since
            ' FormClosed runs after the form has closed.
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try

    End Sub

#End Region 'Finaliza a Codificação do Formulário

End Class
