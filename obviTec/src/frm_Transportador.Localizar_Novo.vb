' Loads one carrier record into the form's controls, resets the form for a new entry, and releases
' the recordsets when the form closes. Localizar reads the shared Codigo_Pesquisado, queries
' SEL_TRANSPORTADORES through the shared TbClientes recordset, and copies each column into its
' control. It then resets the code to 0. Novo can offer to save through Gravar before calling
' Type_Cast and Controla_Botoes(1), and with Comando 2 it first closes TbClientes. On FormClosed
' both recordsets are closed and dropped before Libera_Form runs, and each Sub reports errors
' through Trata_Erros.
Imports System.Windows.Forms
Imports ADODB
Imports CrystalDecisions.CrystalReports.Engine

Imports System.Drawing.SystemIcons
Imports Mivorio.Empresarial.Entities.Enumerators
Imports Mivorio.Empresarial.Design.ViewModels
Imports Mivorio.Empresarial.Design.Infrastructure
Imports Mivorio.Empresarial.Bibliotecas.Binder
Imports MRG.Controls.UI
Imports Mivorio.Empresarial.Constantes
Imports Mivorio.Empresarial.Repositorio
Imports Mivorio.Empresarial.Repositorio.Bibliotecas.Mapper
Imports Mivorio.Empresarial.Entities
Imports System.Net.Http

Partial Public Class frm_Transportador

    Private Sub Localizar()

        Try

            ' A code of 0 means no lookup is pending, so the method leaves before any status text,
            ' recordset or control is touched.
            If Codigo_Pesquisado = 0 Then Exit Sub

            ' Type_Cast(Me) runs before any column is copied. Novo makes the same call before its
            ' own button setup.
            Type_Cast(Me)

            frm_Principal.st_Status.Text = "Aguarde... Buscando Registro."

            ' DoEvents lets the status bar repaint with the waiting message before the blocking
            ' query runs.
            System.Windows.Forms.Application.DoEvents()

            Loading_Inicia()

            ' VERIFICA CONEXÕES ABERTAS E FECHA
            With TbClientes
                ' ADODB raises an error when Open is called on a recordset that is already open,
                ' so any earlier result is closed first.
                If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()
            End With

            ' The code is concatenated straight into the WHERE clause and the branch filter text
            ' is appended after it. For a code of 152 the query ends with "WHERE (CD_ENTIDADE =
            ' 152)" followed by whatever Get_Filtro_Entidade_Filial returns.
            Dim Sql As String = "SELECT SEL_TRANSPORTADORES.* FROM DBO.SEL_TRANSPORTADORES " &
                    "WHERE (CD_ENTIDADE = " & Codigo_Pesquisado & ")" & Get_Filtro_Entidade_Filial(Me)

            ' No connection argument is passed, so the open relies on the connection already
            ' assigned to TbClientes.
            TbClientes.Open(Sql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic)

            ' The code is cleared once the query has run, so a later call does nothing until a new
            ' code is set.
            Codigo_Pesquisado = 0

            Sql = String.Empty

            ' When no row matches, no control is filled and the buttons go to state 4, the same
            ' state used after a successful load.
            If TbClientes.RecordCount <= 0 Then
                Controla_Botoes(4)
                frm_Principal.st_Status.Text = "Pronto."
                Exit Sub
            End If

            With TbClientes

                ' Numeric and date columns are copied only when IsNumeric or IsDate holds. A
                ' DBNull fails both tests and leaves the control's current text unchanged.
                If IsNumeric(.Fields("CD_ENTIDADE").Value) = True Then txt_Codigo.Text = .Fields("CD_ENTIDADE").Value

                If IsNumeric(.Fields("CD_ENTIDADE").Value) = True Then lbl_Cod.Text = .Fields("CD_ENTIDADE").Value

                If IsNumeric(.Fields("CD_CIDADE").Value) = True Then txt_Cidade.Text = .Fields("CD_CIDADE").Value

                If IsNumeric(.Fields("NR_NUMERO").Value) = True Then txt_Numero.Text = .Fields("NR_NUMERO").Value

                If IsNumeric(.Fields("CD_REGIAO").Value) = True Then txt_Regiao.Text = .Fields("CD_REGIAO").Value

                If IsNumeric(.Fields("CD_ORIGEM").Value) = True Then txt_Origem.Text = .Fields("CD_ORIGEM").Value

                If IsNumeric(.Fields("CD_ATIVIDADE_FEDERAL").Value) = True Then txt_Atividade.Text = .Fields("CD_ATIVIDADE_FEDERAL").Value

                If IsNumeric(.Fields("NR_PIS").Value) = True Then txt_NrPIS.Text = .Fields("NR_PIS").Value

                If IsNumeric(.Fields("NR_INSS").Value) = True Then txt_NrlINSS.Text = .Fields("NR_INSS").Value

                If IsDate(.Fields("DT_CADASTRO").Value) = True Then lbl_DtCadastro.Text = .Fields("DT_CADASTRO").Value

                If IsDate(.Fields("DT_ATUALIZACAO").Value) = True Then lbl_DtAtualizacao.Text = .Fields("DT_ATUALIZACAO").Value

                If IsDate(.Fields("DT_ANIVERSARIO").Value) = True Then txt_DtAniversario.Text = .Fields("DT_ANIVERSARIO").Value

                ' Text columns are checked only against DBNull, because assigning DBNull to a Text
                ' property would raise an error.
                If (Not IsDBNull(.Fields("DS_ENTIDADE").Value)) Then txt_Entidade.Text = .Fields("DS_ENTIDADE").Value

                If (Not IsDBNull(.Fields("NR_IE").Value)) Then txt_IE.Text = .Fields("NR_IE").Value

                If (Not IsDBNull(.Fields("NR_CPFCNPJ").Value)) Then txt_NrCNPJ.Text = .Fields("NR_CPFCNPJ").Value

                If (Not IsDBNull(.Fields("DS_FANTASIA").Value)) Then txt_Fantasia.Text = .Fields("DS_FANTASIA").Value

                If (Not IsDBNull(.Fields("NR_CEP").Value)) Then txt_CEP.Text = .Fields("NR_CEP").Value

                If (Not IsDBNull(.Fields("DS_ENDERECO").Value)) Then txt_Endereco.Text = .Fields("DS_ENDERECO").Value

                If (Not IsDBNull(.Fields("NR_CAIXAPOSTAL").Value)) Then txt_CxPostal.Text = .Fields("NR_CAIXAPOSTAL").Value

                If (Not IsDBNull(.Fields("DS_COMPLEMENTO").Value)) Then txt_Complemento.Text = .Fields("DS_COMPLEMENTO").Value

                If (Not IsDBNull(.Fields("DS_BAIRRO").Value)) Then txt_Bairro.Text = .Fields("DS_BAIRRO").Value

                If (Not IsDBNull(.Fields("DS_LETRA").Value)) Then txt_Letra.Text = .Fields("DS_LETRA").Value

                If (Not IsDBNull(.Fields("NR_INSCMUNICIPAL").Value)) Then txt_InscMunicipal.Text = .Fields("NR_INSCMUNICIPAL").Value

                If (Not IsDBNull(.Fields("NR_RG").Value)) Then txt_RG.Text = .Fields("NR_RG").Value

                If (Not IsDBNull(.Fields("NR_DDD").Value)) Then txt_DDD.Text = .Fields("NR_DDD").Value

                If (Not IsDBNull(.Fields("NR_TELEFONE").Value)) Then txt_Telefone.Text = .Fields("NR_TELEFONE").Value

                If (Not IsDBNull(.Fields("NR_FAX").Value)) Then txt_Fax.Text = .Fields("NR_FAX").Value

                If (Not IsDBNull(.Fields("NR_CELULAR").Value)) Then txt_Celular.Text = .Fields("NR_CELULAR").Value

                If (Not IsDBNull(.Fields("DS_HOME_PAGE").Value)) Then txt_Site.Text = .Fields("DS_HOME_PAGE").Value

                If (Not IsDBNull(.Fields("DS_EMAIL").Value)) Then txt_Email.Text = .Fields("DS_EMAIL").Value

                If (Not IsDBNull(.Fields("DS_PAI").Value)) Then txt_Pai.Text = .Fields("DS_PAI").Value

                If (Not IsDBNull(.Fields("DS_MAE").Value)) Then txt_Mae.Text = .Fields("DS_MAE").Value

                If (Not IsDBNull(.Fields("DS_CONJUGUE").Value)) Then txt_Conjuge.Text = .Fields("DS_CONJUGUE").Value

                If (Not IsDBNull(.Fields("DS_EMPRESAANT").Value)) Then txt_EmpresaTrabalho.Text = .Fields("DS_EMPRESAANT").Value

                If (Not IsDBNull(.Fields("DS_ESCOLARIDADE").Value)) Then txt_Escolaridade.Text = .Fields("DS_ESCOLARIDADE").Value

                If (Not IsDBNull(.Fields("DS_NATURALIDADE").Value)) Then txt_Naturalidade.Text = .Fields("DS_NATURALIDADE").Value

                If (Not IsDBNull(.Fields("DS_PROFISSAO").Value)) Then txt_Profissao.Text = .Fields("DS_PROFISSAO").Value

                If (Not IsDBNull(.Fields("DS_RNTRC").Value)) Then txt_RNTRC.Text = .Fields("DS_RNTRC").Value

                If (Not IsDBNull(.Fields("DS_CONTATO").Value)) Then txt_Contato.Text = .Fields("DS_CONTATO").Value

                If (Not IsDBNull(.Fields("DS_OBS").Value)) Then txt_OBS.Text = .Fields("DS_OBS").Value

                If (Not IsDBNull(.Fields("CD_OPERADORA").Value)) Then txt_Operadora_Celular.Text = .Fields("CD_OPERADORA").Value

                If (Not IsDBNull(.Fields("DS_FILIAL_ENTIDADE").Value)) Then txt_Filiais.Text = .Fields("DS_FILIAL_ENTIDADE").Value

                ' X_ATIVO is used as the combo index with no null check, so a value of 1 selects
                ' the second entry. A DBNull here or in X_BLOQUEAR_NF_VENDA makes Convert.ToInt32
                ' throw, and the Catch then skips every later assignment.
                cmb_Ativo.SelectedIndex = Convert.ToInt32(.Fields("X_ATIVO").Value)

                If (Not IsDBNull(.Fields("NR_TAF").Value)) Then txtTaf.Text = .Fields("NR_TAF").Value
                If (Not IsDBNull(.Fields("NR_REGISTRO_ESTADUAL").Value)) Then txtNrRegistroEstadual.Text = .Fields("NR_REGISTRO_ESTADUAL").Value

                ' An owner type stored as null falls back to the first combo entry instead of
                ' raising an error.
                If (Not IsDBNull(.Fields("X_TIPO_PROPRIETARIO").Value)) Then
                    cmbTipoPropetario.SelectedIndex = Convert.ToInt32(.Fields("X_TIPO_PROPRIETARIO").Value)
                Else
                    cmbTipoPropetario.SelectedIndex = 0
                End If

                frm_Principal.st_Status.Text = "Aguarde... Atualizando Relacionamentos."

                System.Windows.Forms.Application.DoEvents()

                If (Not IsDBNull(.Fields("DS_LOGIN").Value)) Then lbl_Usuario.Text = .Fields("DS_LOGIN").Value

                If (Not IsDBNull(.Fields("DS_LOGINAT").Value)) Then lbl_UsuarioAt.Text = .Fields("DS_LOGINAT").Value

                ' The label joins two columns with a slash, for example a city name and its state
                ' as "name/UF". Only DS_CIDADE is checked for null.
                If (Not IsDBNull(.Fields("DS_CIDADE").Value)) Then lbl_Cidade.Text = .Fields("DS_CIDADE").Value & "/" & .Fields("DS_UF").Value

                If (Not IsDBNull(.Fields("DS_REGIAO").Value)) Then lbl_Regiao.Text = .Fields("DS_REGIAO").Value

                If (Not IsDBNull(.Fields("DS_ORIGEM").Value)) Then lbl_Origem.Text = .Fields("DS_ORIGEM").Value

                If (Not IsDBNull(.Fields("DS_ATIVIDADE_FEDERAL").Value)) Then lbl_Atividade.Text = .Fields("DS_ATIVIDADE_FEDERAL").Value

                ' The state abbreviation goes into the form-level Ds_UF variable rather than a
                ' control, so other code on the form can read it.
                If (Not IsDBNull(.Fields("DS_UF").Value)) Then Ds_UF = .Fields("DS_UF").Value

                If (Not IsDBNull(.Fields("DS_OPERADORA").Value)) Then lbl_Operadora_Celular.Text = .Fields("DS_OPERADORA").Value

                cmbBloquearNFVenda.SelectedIndex = Convert.ToInt32(.Fields("X_BLOQUEAR_NF_VENDA").Value)
            End With

            ' Records the text of whichever control has focus after all fields are filled.
            If Me.ActiveControl IsNot Nothing Then txt_DescCampo = Me.ActiveControl.Text

            Controla_Botoes(4)

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            ' The message is passed along with the name of the current method, "Localizar", and
            ' the form name.
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the carrier field's text from frm_Cereais_Movimento_Entrada_Saida, reading it
    ''' through the form's default instance. This happens only when a form of that type is open and
    ''' the text is numeric. In every other case the function reaches End Function and returns
    ''' Nothing.
    ''' </summary>
    Private Function RetornarCodigoTransportador() As String

        If System.Windows.Forms.Application.OpenForms.OfType(Of frm_Cereais_Movimento_Entrada_Saida).Count() > 0 Then

            If IsNumeric(frm_Cereais_Movimento_Entrada_Saida.txt_Transportador.Text) = True Then
                Return frm_Cereais_Movimento_Entrada_Saida.txt_Transportador.Text
            End If

        End If

    End Function

    ''' <summary>
    ''' Comando 0 applies the button checks and the save prompt, and 2 closes the loaded recordset.
    ''' Any value clears the form and sets buttons to state 1.
    ''' </summary>
    Private Sub Novo(ByVal Comando As Byte)

        Try

            frm_Principal.st_Status.Text = "Aguarde... Adicionando Novo Registro."

            System.Windows.Forms.Application.DoEvents()

            If Comando = 0 Then

                ' If the New button is disabled, the method leaves with the waiting status still
                ' shown and nothing cleared.
                If btn_Novo.Enabled = False Then Exit Sub

                ' A disabled Edit button triggers the save prompt; answering Yes runs Gravar(0)
                ' before the form is cleared.
                If btn_Editar.Enabled = False Then
                    If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then Gravar(0)
                End If

            End If

            ' Closing TbClientes here drops the record from the last Localizar. A following
            ' Localizar would close it anyway before reopening.
            If Comando = 2 Then
                With TbClientes
                    If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()
                End With
            End If

            Type_Cast(Me)

            ' State 1 follows a new entry, whereas Localizar uses state 4 after a lookup.
            Controla_Botoes(1)

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

    Private Sub frm_Transportador_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try

            ' Each recordset is closed only if it is open, because closing a closed ADODB
            ' recordset raises an error. It is then set to Nothing.
            With TbClientes
                If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()
                TbClientes = Nothing
            End With

            With TbPermissoes
                If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()
                TbPermissoes = Nothing
            End With

            ' Libera_Form runs only after both recordsets are released. If either close throws,
            ' the Catch skips it.
            Libera_Form(Me)

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub


End Class
