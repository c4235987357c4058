' Runs the keyboard, toolbar and field events of the producer transfer form, with every toolbar
' button sending its configured shortcut key so that the form's KeyDown handler handles mouse and
' keyboard the same way. Load reads the user's permissions, binds the transfer recordset to the
' shared connection, builds the repositories and service, and resets the form with Novo(0). The
' Save, Search and Close paths all infer an unsaved edit from btn_Editar being disabled and check
' frm_Principal.ErrorProvider before going on. Search forms pass their results back through shared
' Variaveis fields such as frm_Nome, Codigo_Pesquisado and SelecionouRegistroPesquisa. Company,
' branch and operation codes are checked against the database on Validating, and the operation
' also decides whether the extra reporting controls are shown.
Imports ADODB
Imports Mivorio.Empresarial.Bibliotecas
Imports Mivorio.Empresarial.Design
Imports Mivorio.Empresarial.Design.Bibliotecas
Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Entities
Imports Mivorio.Empresarial.Entities.Cereais.TransferenciasProdutores
Imports Mivorio.Empresarial.Negocios.Cereais.Contratos
Imports Mivorio.Empresarial.Repositorio
Imports Mivorio.Empresarial.Repositorio.Cereais
Imports Mivorio.Empresarial.Repositorio.Padroes
Imports Mivorio.Empresarial.Utilitarios
Imports Mivorio.FormBase

Partial Public Class frm_Cereais_Transferencia_Produtor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps each configured shortcut code in Variaveis to a form action, and each branch fires only
    ''' when Shift is not held. Setting e.Handled to False leaves the key free for other handlers,
    ''' and the toolbar buttons below depend on this handler because they only send these keys.
    ''' </summary>
    Private Sub frm_Cereais_Transferencia_Produtor_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Variaveis.Cd_Novo And e.Shift = False Then
                e.Handled = False
                ' After the form is cleared, focus moves to the company box only if it is enabled,
                ' since focusing a disabled control has no effect.
                Call Novo(0)
                If txt_Empresa.Enabled = True Then
                    txt_Empresa.Focus()
                End If
            ElseIf e.KeyCode = Variaveis.Cd_Salvar And e.Shift = False Then
                e.Handled = False
                Call Gravar(0)
            ElseIf e.KeyCode = Variaveis.Cd_Pesquisar And e.Shift = False Then
                ' 'Primeiro - Verifica se é modo de Inclusão ou Edição.
                e.Handled = False
                ' Before a search replaces the record, the user is offered a save, but only when
                ' they hold alter permission and btn_Editar is disabled, which the form treats as
                ' insert or edit mode.
                If TbPermissoes.Fields("X_ALTERAR").Value = True Then ' Se o usuario pode alterar.
                    If btn_Editar.Enabled = False Then 'Se não esta disponivel para editar é pq esta modo de Alteração ou Inclusão.
                        ' Funcoes.Verifica_Localizar decides from the code label and the view name
                        ' whether the prompt is shown at all. Answering No clears the shared error
                        ' marks so they do not block the search below.
                        If Funcoes.Verifica_Localizar(lbl_Cod.Text, "SEL_CEREAIS_TRANSFERENCIA_PRODUTOR",
                                                      "CD_TRANSFERENCIA", 0) Then
                            If MsgBox("Salvar Registro?", MsgBoxStyle.YesNo +
                                      MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2,
                                      My.Application.Info.Title) = vbYes Then
                                Call Gravar(0)
                            Else
                                frm_Principal.ErrorProvider.Clear()
                            End If
                        End If
                    End If
                End If
                ' Any error mark still on the form, for example one left by a failed save, cancels
                ' the search so the user can fix the record first.
                If Funcoes.Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then
                    Exit Sub
                End If
                ' frm_Nome is set to this form's name before the search form opens, and Localizar
                ' runs only after Centra_Pesquisa returns.
                Variaveis.frm_Nome = Me.Name
                Call Procedures.Centra_Pesquisa(frm_PesqCereais_TransferenciaProdutor, Me.Name)
                Call Localizar()
            ElseIf e.KeyCode = Variaveis.Cd_Imprimir And e.Shift = False Then
                e.Handled = False
                Call Relatorio()
            ElseIf e.KeyCode = Variaveis.Cd_Editar And e.Shift = False Then
                e.Handled = False
                Call Alterar()
            ElseIf e.KeyCode = Variaveis.Cd_Excluir And e.Shift = False Then
                e.Handled = False
                Call Excluir()
            ElseIf e.KeyCode = Variaveis.Cd_Cancelar And e.Shift = False Then
                e.Handled = False
                ' Focus moves to the company box before Cancelar runs, when that box is enabled.
                If txt_Empresa.Enabled = True Then
                    txt_Empresa.Focus()
                End If
                Call Cancelar()
            ElseIf e.KeyCode = Variaveis.Cd_InfoTab And e.Shift = False Then
                e.Handled = False
                ' Passes the table and the view that back this form to the table information
                ' screen.
                Call Procedures.Informacao_Tabelas(Me, "TBL_CEREAIS_TRANSFERENCIA_PRODUTORES",
                                                   "SEL_CEREAIS_TRANSFERENCIA_PRODUTOR")
            ElseIf e.KeyCode = Variaveis.Cd_Sair And e.Shift = False Then
                e.Handled = False
                Call Me.Close()
            End If
        Catch ex As Exception
            ' Each handler reports errors in the same way: the exception message plus the running
            ' method's name, taken by reflection, so the message shows which event failed.
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_Cereais_Transferencia_Produtor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Procedures.Enter_Tab receives every key press on the form, which keeps Enter
            ' handling in one place for all fields.
            Call Procedures.Enter_Tab(Me, e)
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Historico_Alteracoes_Click(sender As Object, e As EventArgs) _
        Handles btn_Historico_Alteracoes.Click
        ' The change log opens only when the code label holds a number, that is, when a record is
        ' loaded. An empty label does nothing.
        If IsNumeric(lbl_Cod.Text) Then
            Variaveis.frm_Nome = Me.Name
            Call Procedures.Centra_Pesquisa(frm_PesqLog_Alteracoes, "")
        End If
    End Sub

    Private Sub btn_Novo_Click(sender As Object, e As EventArgs) Handles btn_Novo.Click
        Try
            ' Each toolbar button sends the text of its shortcut key, wrapped in braces for
            ' SendKeys, and the KeyDown handler then does the work. Changing a shortcut in
            ' Variaveis therefore changes the button too, with no edit here.
            SendKeys.Send("{" & Funcoes.Busca_Descricao_Tecla(Variaveis.Cd_Novo) & "}")
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Editar_Click(sender As Object, e As EventArgs) Handles btn_Editar.Click
        Try
            SendKeys.Send("{" & Funcoes.Busca_Descricao_Tecla(Variaveis.Cd_Editar) & "}")
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Excluir_Click(sender As Object, e As EventArgs) Handles btn_Excluir.Click
        Try
            SendKeys.Send("{" & Funcoes.Busca_Descricao_Tecla(Variaveis.Cd_Excluir) & "}")
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            ' Only the Search button sets frm_Chamou; pressing the search key directly leaves that
            ' shared value as it was.
            Variaveis.frm_Chamou = Me.Name
            SendKeys.Send("{" & Funcoes.Busca_Descricao_Tecla(Variaveis.Cd_Pesquisar) & "}")
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Imprimir_Click(sender As Object, e As EventArgs) Handles btn_Imprimir.Click
        Try
            SendKeys.Send("{" & Funcoes.Busca_Descricao_Tecla(Variaveis.Cd_Imprimir) & "}")
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Salvar_Click(sender As Object, e As EventArgs) Handles btn_Salvar.Click
        Try
            SendKeys.Send("{" & Funcoes.Busca_Descricao_Tecla(Variaveis.Cd_Salvar) & "}")
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Cancelar_Click(sender As Object, e As EventArgs) Handles btn_Cancelar.Click
        Try
            SendKeys.Send("{" & Funcoes.Busca_Descricao_Tecla(Variaveis.Cd_Cancelar) & "}")
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Ajuda_Click(sender As Object, e As EventArgs) Handles btn_Ajuda.Click
        Try
            SendKeys.Send("{" & Funcoes.Busca_Descricao_Tecla(Variaveis.Cd_Ajuda) & "}")
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            SendKeys.Send("{" & Funcoes.Busca_Descricao_Tecla(Variaveis.Cd_InfoTab) & "}")
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            SendKeys.Send("{" & Funcoes.Busca_Descricao_Tecla(Variaveis.Cd_Sair) & "}")
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_Cereais_Transferencia_Produtor_Shown(sender As Object, e As EventArgs) _
        Handles Me.Shown
        Try
            ' When another screen opened this form with frm_Nome set to "CHAMOU_CADASTRO" and a
            ' searched code above zero, that record is loaded at once. The early exit also skips
            ' disabling btnGerarNota and building the tab order.
            Select Case Variaveis.frm_Nome
                Case "CHAMOU_CADASTRO"
                    If Variaveis.Codigo_Pesquisado > 0 Then
                        Call Localizar()
                        Exit Sub
                    End If
            End Select

            ' With no record loaded, note generation starts disabled. The TabOrder object is built
            ' from this form's controls, and its variable is not used after that.
            btnGerarNota.Enabled = False
            Dim ordemTabulacao As New TabOrder(Me)

        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_Cereais_Transferencia_Produtor_Load(sender As Object, e As EventArgs) _
        Handles MyBase.Load
        Try
            ' Permissions are read first because TbPermissoes is checked later by the Search key
            ' and by FormClosing.
            Call Get_Permissao_User()
            Call Procedures.Dicas_BarraMenu(Me, bar_Menu)
            Call Carrega_Imagens()
            Call Procedures.Carrega_Configuracoes_Formulario(Me)
            Call Procedures.Cria_TxtFoco(Me)
            ' The transfer recordset uses the shared connection and a client-side cursor, which
            ' must be in place before any load or save uses it.
            TbTransferenciaProdutor.ActiveConnection = ConexaoBd.CnBanco
            TbTransferenciaProdutor.CursorLocation = CursorLocationEnum.adUseClient
            ' Every repository and the contract service share the instance from
            ' RepositorioBaseEmpresarial.ObterInstancia. The service is also scoped to the current
            ' company and branch codes in Variaveis.
            _repositorioLancamentoCereal = New LancamentoCerealRepositorio(RepositorioBaseEmpresarial.ObterInstancia())
            _repositorioPadraoSistema = New PadroesRepositorio(RepositorioBaseEmpresarial.ObterInstancia())
            _repositorioTransferenciaProdutor = New TransferenciaProdutorRepositorio(RepositorioBaseEmpresarial.ObterInstancia())
            _contratoRcvServico = New ContratoRcvServico(RepositorioBaseEmpresarial.ObterInstancia(), Variaveis.Codigo_Empresa, Variaveis.Codigo_Filial)

            ' System defaults and an empty transfer entity are prepared before Novo(0) resets the
            ' screen.
            _configuracoesPadraoSistema = _repositorioPadraoSistema.ObterConfiguracoesPadraoSistema()
            _transferenciaProdutor = New TransferenciaProdutor()
            Call Novo(0)
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Guards against closing with unsaved changes, and only for users whose permissions row has
    ''' X_Alterar set. Users without that permission close without a prompt.
    ''' </summary>
    Private Sub frm_Cereais_Transferencia_Produtor_FormClosing(sender As Object,
                                                               e As FormClosingEventArgs) Handles _
        Me.FormClosing
        Try
            If TbPermissoes.Fields("X_Alterar").Value = True Then
                If btn_Editar.Enabled = False Then
                    ' The prompt appears only while btn_Editar is disabled, that is, in insert or
                    ' edit mode. DefaultButton3 makes Cancel the default answer, so pressing Enter
                    ' keeps the form open.
                    Select Case MsgBox(Me.Text & " não salvo." & vbCr &
                                       "Salvar Registro?",
                                       MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question +
                                       MsgBoxStyle.DefaultButton3,
                                       My.Application.Info.Title)
                        ' Cancel stops the close and returns before the error check below, so
                        ' e.Cancel stays True.
                        Case MsgBoxResult.Cancel
                            e.Cancel = True
                            Exit Sub
                        Case MsgBoxResult.Yes
                            Call Gravar(0)
                        ' No discards the edits by clearing the error marks. When the MDI parent
                        ' is closing, the form is disposed here at once.
                        Case MsgBoxResult.No
                            frm_Principal.ErrorProvider.Clear()
                            If e.CloseReason = CloseReason.MdiFormClosing Then
                                Me.Dispose()
                            End If
                    End Select
                End If
                ' After a Yes or No answer, or when not editing, the close goes ahead only if
                ' Funcoes.Verifica_ErrorProvider reports no error on the form. A save that fails
                ' validation therefore keeps the form open.
                e.Cancel = Funcoes.Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider)
            End If
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Empresa_GotFocus(sender As Object, e As EventArgs) _
        Handles txt_Empresa.GotFocus
        ' ComFocus shows the hint text when the field gets focus, and SemFocus in LostFocus undoes
        ' this. Each code field below repeats this pair.
        Call Procedures.ComFocus(txt_Empresa, "Informe a Empresa.", 0)
    End Sub

    Private Sub txt_Empresa_KeyPress(sender As Object, e As KeyPressEventArgs) _
        Handles txt_Empresa.KeyPress
        ' Each typed character is replaced by the character whose code Funcoes.Numeros returns for
        ' it, so that routine decides what reaches the box.
        e.KeyChar = Convert.ToChar(Funcoes.Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Empresa_LostFocus(sender As Object, e As EventArgs) _
        Handles txt_Empresa.LostFocus
        Call Procedures.SemFocus(txt_Empresa, 1)
    End Sub

    ''' <summary>
    ''' Looks up the typed company code and shows its name. If the code is not found, focus is kept
    ''' on the box by setting e.Cancel.
    ''' </summary>
    Private Sub txt_Empresa_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
        Handles txt_Empresa.Validating
        Try

            ' When the text equals Variaveis.txt_DescCampo, the handler returns without checking
            ' or clearing anything.
            If txt_Empresa.Text = Variaveis.txt_DescCampo Then Exit Sub
            ' Non-numeric text, including an empty box, goes to the Else branch: the name label
            ' and the error mark are cleared and no query runs, so a blank company passes
            ' validation.
            If IsNumeric(txt_Empresa.Text) Then
                frm_Principal.st_Status.Text = "Aguarde... Pesquisando Empresa."
                Application.DoEvents()

                Dim Tb_Empresa As New Recordset With {
                        .ActiveConnection = ConexaoBd.CnBanco,
                        .CursorLocation = CursorLocationEnum.adUseClient
                    }
                ' CLng turns the text into a Long before it is put into the SQL, so the query gets
                ' a number and not the raw text. For example, "7" gives "... WHERE CD_EMPRESA =
                ' 7".
                Dim Comando As String = "SELECT CD_EMPRESA, DS_EMPRESA FROM DBO.TBL_EMPRESAS WHERE CD_EMPRESA = " &
                                        CLng(txt_Empresa.Text)
                Tb_Empresa.Open(Comando, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                Comando = String.Empty
                ' With a client-side cursor RecordCount is known, so zero means no match. In that
                ' case an error mark is set and e.Cancel holds the focus.
                If Tb_Empresa.RecordCount = 0 Then
                    Provider_Erro(frm_Principal.ErrorProvider, txt_Empresa, "Nenhuma Empresa com este Código.")
                    e.Cancel = True
                Else
                    ' A match sets the label from DS_EMPRESA and clears any earlier error mark on
                    ' this box.
                    lbl_Empresa.Text = Tb_Empresa.Fields("DS_EMPRESA").Value
                    Provider_Erro(frm_Principal.ErrorProvider, txt_Empresa, "")
                End If
                Tb_Empresa.Close()
                Tb_Empresa = Nothing
            Else
                lbl_Empresa.Text = ""
                Provider_Erro(frm_Principal.ErrorProvider, txt_Empresa, "")
            End If
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Empresa_Click(sender As Object, e As EventArgs) Handles btn_Empresa.Click
        Try
            ' The "_Transferencia" suffix on frm_Nome sets this lookup apart from the plain form
            ' name used by the main record search.
            Variaveis.frm_Nome = Me.Name & "_Transferencia"
            Call Procedures.Centra_Pesquisa(frm_PesqEmpresa, "frm_Cereais_Transferencia_Produtor")
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Filial_GotFocus(sender As Object, e As EventArgs) _
        Handles txt_Filial.GotFocus
        Call Procedures.ComFocus(txt_Filial, "Informe a Filial.", 0)
    End Sub

    Private Sub txt_Filial_KeyPress(sender As Object, e As KeyPressEventArgs) _
        Handles txt_Filial.KeyPress
        e.KeyChar = Convert.ToChar(Funcoes.Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Filial_LostFocus(sender As Object, e As EventArgs) _
        Handles txt_Filial.LostFocus
        Call Procedures.SemFocus(txt_Filial, 1)
    End Sub

    ''' <summary>
    ''' Works the same way as the company check, but queries TBL_EMPRESAS_FILIAIS by CD_FILIAL and
    ''' fills lbl_Filial.
    ''' </summary>
    Private Sub txt_Filial_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
        Handles txt_Filial.Validating
        Try

            ' Text equal to Variaveis.txt_DescCampo is skipped. Non-numeric or empty text clears
            ' the label and the error mark.
            If txt_Filial.Text = Variaveis.txt_DescCampo Then Exit Sub
            If IsNumeric(txt_Filial.Text) Then
                frm_Principal.st_Status.Text = "Aguarde... Pesquisando Empresa."
                Application.DoEvents()

                Dim Tb_Filial As New Recordset With {
                        .ActiveConnection = ConexaoBd.CnBanco,
                        .CursorLocation = CursorLocationEnum.adUseClient
                    }
                Dim Comando As String = "SELECT CD_FILIAL, DS_FILIAL FROM DBO.TBL_EMPRESAS_FILIAIS WHERE CD_FILIAL = " &
                                        CLng(txt_Filial.Text)
                Tb_Filial.Open(Comando, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                Comando = String.Empty
                If Tb_Filial.RecordCount = 0 Then
                    Provider_Erro(frm_Principal.ErrorProvider, txt_Filial, "Nenhuma Filial com este Código.")
                    e.Cancel = True
                Else
                    lbl_Filial.Text = Tb_Filial.Fields("DS_FILIAL").Value
                    Provider_Erro(frm_Principal.ErrorProvider, txt_Filial, "")
                End If
                Tb_Filial.Close()
                Tb_Filial = Nothing
            Else
                lbl_Filial.Text = ""
                Provider_Erro(frm_Principal.ErrorProvider, txt_Filial, "")
            End If
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Filial_Click(sender As Object, e As EventArgs) Handles Btn_Filial.Click
        Try
            ' Uses the same frm_Nome suffix as the company lookup before opening the branch
            ' search.
            Variaveis.frm_Nome = Me.Name & "_Transferencia"
            Call Procedures.Centra_Pesquisa(frm_PesqFilial, "frm_Cereais_Transferencia_Produtor")
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Operacao_GotFocus(sender As Object, e As EventArgs) _
        Handles txt_Operacao.GotFocus
        Call Procedures.ComFocus(txt_Operacao, "Informe a Operação.", 0)
    End Sub

    Private Sub txt_Operacao_KeyPress(sender As Object, e As KeyPressEventArgs) _
        Handles txt_Operacao.KeyPress
        e.KeyChar = Convert.ToChar(Funcoes.Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Operacao_LostFocus(sender As Object, e As EventArgs) _
        Handles txt_Operacao.LostFocus
        Call Procedures.SemFocus(txt_Operacao, 1)
    End Sub

    ''' <summary>
    ''' Checks the operation code through CarregaValorOperacao, keeps the result in _operacao, and
    ''' shows or hides the reporting controls to match.
    ''' </summary>
    Private Sub txt_Operacao_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
        Handles txt_Operacao.Validating
        Try

            If txt_Operacao.Text = Variaveis.txt_DescCampo Then Exit Sub
            ' A blank or non-numeric code clears the label and the error, then runs the visibility
            ' routine, which sees code 0 and hides all the reporting controls.
            If Not IsNumeric(txt_Operacao.Text) Then
                lbl_Operacao.Text = ""
                Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao, "")
                Call RetonarObrigatoridadeMonsanto()
                Exit Sub
            End If

            ' _operacao is set even when the result is Nothing, so a bad code leaves no operation
            ' from an earlier check behind.
            _operacao = CarregaValorOperacao(txt_Operacao.Text)
            ' Nothing means no operation matches the code. The label is cleared and e.Cancel keeps
            ' the focus until the code is fixed.
            If _operacao Is Nothing Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao, "Nenhuma operação com este Código.")
                lbl_Operacao.Text = ""
                e.Cancel = True
            Else
                ' On a valid code the reporting controls are shown or hidden before the
                ' description and the cleared error mark are set.
                Call RetonarObrigatoridadeMonsanto()
                lbl_Operacao.Text = _operacao.Descricao
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao, "")
            End If

        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the seven extra reporting controls (two combo boxes, a text box, a button and
    ''' three labels) together, based on the ObrigaInfoReporte flag of the operation in
    ''' txt_Operacao.
    ''' </summary>
    Private Sub RetonarObrigatoridadeMonsanto()
        Dim operacaoCodigo As Integer
        ' An empty box counts as 0. Any other text is converted to Integer, so the callers only
        ' pass text that is empty or numeric.
        operacaoCodigo = If(txt_Operacao.Text.Equals(""), 0, txt_Operacao.Text)

        ' Only a positive code loads the operation. For example, "12" whose operation has
        ' ObrigaInfoReporte True shows all seven controls, False hides them, and "" or "0" takes
        ' the Else branch and hides them without a lookup.
        If operacaoCodigo > 0 Then
            Dim obrigaInfoReporte As Boolean = _repositorioOperacao.ObterOperacaoCereal(operacaoCodigo).ObrigaInfoReporte

            cmb_Soja_Monsanto.Visible = obrigaInfoReporte
            cmb_Resultado_Teste.Visible = obrigaInfoReporte
            txt_Cod_Outro_Recebedor.Visible = obrigaInfoReporte
            btn_Entidade_Monsanto.Visible = obrigaInfoReporte
            LabelResultadoTeste.Visible = obrigaInfoReporte
            LabelSojaMonsano.Visible = obrigaInfoReporte
            LabelOutroRecebedor.Visible = obrigaInfoReporte
        Else
            cmb_Soja_Monsanto.Visible = False
            cmb_Resultado_Teste.Visible = False
            txt_Cod_Outro_Recebedor.Visible = False
            btn_Entidade_Monsanto.Visible = False
            LabelResultadoTeste.Visible = False
            LabelSojaMonsano.Visible = False
            LabelOutroRecebedor.Visible = False
        End If
    End Sub

    Private Sub btn_Operacao_Click(sender As Object, e As EventArgs) Handles Btn_Operacao.Click
        Try
            ' The search dialog is modal, so the lines below run only after it closes. The
            ' selection comes back through Variaveis.SelecionouRegistroPesquisa and
            ' Variaveis.Codigo_Pesquisado.
            GerarFormularioPesquisaOperacaoTransferencia()

            If Variaveis.SelecionouRegistroPesquisa Then
                ' BuscaNomePesquisaSecundaria gets the picked code together with the operations
                ' table, its description and code columns, and the operation label and text box.
                Call FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(Variaveis.Codigo_Pesquisado, "TBL_CEREAIS_OPERACOES", lbl_Operacao, txt_Operacao, "DS_OPERACAO", "CD_OPERACAO", "", True)

                ' The operation is then reloaded from txt_Operacao.Text, so this step relies on
                ' the call above having put the picked code in the box. The error mark is then
                ' cleared and the reporting controls are updated, just as on a manual entry.
                _operacao = CarregaValorOperacao(txt_Operacao.Text)
                Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao, "")
                Call RetonarObrigatoridadeMonsanto()
            End If
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCrLf &
                                        "Natureza do Evento: " &
                                        System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the settings for the generic search form: a code column and a description column over
    ''' TBL_CEREAIS_OPERACOES, with a fixed filter.
    ''' </summary>
    Private Sub GerarFormularioPesquisaOperacaoTransferencia()
        Dim parametrosPesquisa = New ParametrosPesquisa
        parametrosPesquisa.tituloFormulario = "Pesquisa Operação"
        parametrosPesquisa.AdicionarColunaGrid("Cod.", "CD_OPERACAO", False, 160, True, False, DataGridViewContentAlignment.NotSet)
        parametrosPesquisa.AdicionarColunaGrid("Operações", "DS_OPERACAO", True, 160, True, True, DataGridViewContentAlignment.NotSet)
        parametrosPesquisa.tabelaPesquisa = "TBL_CEREAIS_OPERACOES"
        parametrosPesquisa.sqlPesquisa = "SELECT CD_OPERACAO, DS_OPERACAO FROM TBL_CEREAIS_OPERACOES "
        ' The filter "CD_ESTOQUE = 4" limits the list to operations with that stock code, so an
        ' operation outside it can still be typed by hand and is checked only by
        ' CarregaValorOperacao.
        parametrosPesquisa.filtroSqlPesquisa = "CD_ESTOQUE = 4"
        Dim formulario = New frmPesquisaPadraoPraticagem(parametrosPesquisa)
        ' ShowDialog blocks until the user picks a row or closes the dialog, and the form is
        ' disposed right after. Callers read the result from the shared Variaveis fields, not from
        ' this object.
        formulario.ShowDialog()
        formulario.Dispose()
    End Sub

    ''' <summary>
    ''' The product code box uses the same focus hint as the other code fields.
    ''' </summary>
    Private Sub txt_Produto_GotFocus(sender As Object, e As EventArgs) _
        Handles txt_Produto.GotFocus
        Call Procedures.ComFocus(txt_Produto, "Informe o Produto.", 0)
    End Sub

    ''' <summary>
    ''' Product key presses go through Funcoes.Numeros, like the company, branch and operation
    ''' boxes.
    ''' </summary>
    Private Sub txt_Produto_KeyPress(sender As Object, e As KeyPressEventArgs) _
        Handles txt_Produto.KeyPress
        e.KeyChar = Convert.ToChar(Funcoes.Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' SemFocus is called with 1 for the product box as well, which matches the other code fields.
    ''' </summary>
    Private Sub txt_Produto_LostFocus(sender As Object, e As EventArgs) _
        Handles txt_Produto.LostFocus
        Call Procedures.SemFocus(txt_Produto, 1)
    End Sub

End Class
