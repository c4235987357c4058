' Sets which filter fields of the agricultural report form can be used, based on the report and
' the layout chosen in two combo boxes. Configura_Filtros first reads cmb_Relatorio.Text to switch
' the button, caption and text box of each filter group, then reads cmb_Layout.Text to switch the
' silo filter. Apart from the contract group under the weighing diary, nothing here sets Enabled
' to False, so the enabled state left by earlier calls or by other code carries over. Errors go to
' Trata_Erros together with the method name.
Imports System.Data.SqlClient
Imports ADODB
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frm_Rel_Agricola
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must run again whenever either combo box changes, or the controls stop matching the
    ''' selection. A report name that matches no Case, including an empty selection, leaves every
    ''' filter control untouched, and the match is on the exact text of the combo box.
    ''' </summary>
    Private Sub Configura_Filtros()
        Try
            Select Case cmb_Relatorio.Text
                ' The extract and balance reports share one branch. Every filter group is enabled,
                ' and both the contract selection and the other-receiver selection are emptied, so
                ' a code picked for an earlier report does not carry into these filters.
                Case "Extrato - Produtor", "Saldos"
                    btn_Produto.Enabled = True
                    lab_Produto.Enabled = True
                    txt_Produto.Enabled = True

                    btn_Empresa.Enabled = True
                    lab_Empresa.Enabled = True
                    txt_Empresa.Enabled = True

                    btn_Filial.Enabled = True
                    lab_Filial.Enabled = True
                    txt_Filial.Enabled = True

                    btn_SubGrupo.Enabled = True
                    lab_SubGrupo.Enabled = True
                    txt_SubGrupo.Enabled = True

                    btn_Entidade.Enabled = True
                    lab_Entidade.Enabled = True
                    txt_Entidade.Enabled = True

                    btn_Classe.Enabled = True
                    lab_Classe.Enabled = True
                    txt_Classe.Enabled = True

                    btn_Variedade.Enabled = True
                    lab_Variedade.Enabled = True
                    txt_Variedade.Enabled = True

                    btn_Area.Enabled = True
                    lab_Area.Enabled = True
                    txt_Area.Enabled = True

                    btn_Safra.Enabled = True
                    lab_Safra.Enabled = True
                    txt_Servicos.Enabled = True

                    btn_Transportador.Enabled = True
                    lab_Transportador.Enabled = True
                    txt_Transportador.Enabled = True

                    lab_PrServicos.Enabled = True
                    txt_Servicos.Enabled = True

                    btn_Contrato.Enabled = True
                    lab_Contrato.Enabled = True
                    txt_Contrato.Enabled = True
                    txt_Contrato.Text = ""
                    lbl_Contrato.Text = ""

                    cmb_Soja_Monsanto.Enabled = True
                    cmb_Resultado_Teste.Enabled = True

                    lab_Outro_Recebedor.Enabled = True
                    txt_Outro_Recebedor.Enabled = True
                    btn_Outro_Recebedor.Enabled = True
                    txt_Outro_Recebedor.Text = ""
                    lbl_Outro_Recebedor.Text = ""

                ' The weighing diary enables the same groups as the first branch except the
                ' contract group. That group is disabled and emptied, so no contract code can be
                ' applied to this report.
                Case "Diário de Pesagem"
                    btn_Produto.Enabled = True
                    lab_Produto.Enabled = True
                    txt_Produto.Enabled = True

                    btn_Empresa.Enabled = True
                    lab_Empresa.Enabled = True
                    txt_Empresa.Enabled = True

                    btn_Filial.Enabled = True
                    lab_Filial.Enabled = True
                    txt_Filial.Enabled = True

                    btn_SubGrupo.Enabled = True
                    lab_SubGrupo.Enabled = True
                    txt_SubGrupo.Enabled = True

                    btn_Entidade.Enabled = True
                    lab_Entidade.Enabled = True
                    txt_Entidade.Enabled = True

                    btn_Classe.Enabled = True
                    lab_Classe.Enabled = True
                    txt_Classe.Enabled = True

                    btn_Variedade.Enabled = True
                    lab_Variedade.Enabled = True
                    txt_Variedade.Enabled = True

                    ' Calls Provider_Erro for txt_Entidade on the main form's ErrorProvider with
                    ' an empty message. This branch is the only one that makes that call, so the
                    ' other reports leave that indicator as it was.
                    Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "")

                    btn_Area.Enabled = True
                    lab_Area.Enabled = True
                    txt_Area.Enabled = True

                    btn_Safra.Enabled = True
                    lab_Safra.Enabled = True
                    txt_Servicos.Enabled = True

                    btn_Transportador.Enabled = True
                    lab_Transportador.Enabled = True
                    txt_Transportador.Enabled = True

                    lab_PrServicos.Enabled = True
                    txt_Servicos.Enabled = True

                    btn_Contrato.Enabled = False
                    lab_Contrato.Enabled = False
                    txt_Contrato.Enabled = False
                    txt_Contrato.Text = ""
                    lbl_Contrato.Text = ""

                    cmb_Soja_Monsanto.Enabled = True
                    cmb_Resultado_Teste.Enabled = True

                    lab_Outro_Recebedor.Enabled = True
                    txt_Outro_Recebedor.Enabled = True
                    btn_Outro_Recebedor.Enabled = True
                    txt_Outro_Recebedor.Text = ""
                    lbl_Outro_Recebedor.Text = ""
                ' For contracts every group is enabled. Unlike the other two branches, this one
                ' keeps the contract code and its label text, so a contract chosen earlier stays
                ' in the filter, while the other-receiver fields are still cleared.
                Case "Contratos"
                    btn_Produto.Enabled = True
                    lab_Produto.Enabled = True
                    txt_Produto.Enabled = True

                    btn_Empresa.Enabled = True
                    lab_Empresa.Enabled = True
                    txt_Empresa.Enabled = True

                    btn_Filial.Enabled = True
                    lab_Filial.Enabled = True
                    txt_Filial.Enabled = True

                    btn_SubGrupo.Enabled = True
                    lab_SubGrupo.Enabled = True
                    txt_SubGrupo.Enabled = True

                    btn_Entidade.Enabled = True
                    lab_Entidade.Enabled = True
                    txt_Entidade.Enabled = True

                    btn_Classe.Enabled = True
                    lab_Classe.Enabled = True
                    txt_Classe.Enabled = True

                    btn_Variedade.Enabled = True
                    lab_Variedade.Enabled = True
                    txt_Variedade.Enabled = True

                    btn_Area.Enabled = True
                    lab_Area.Enabled = True
                    txt_Area.Enabled = True

                    btn_Safra.Enabled = True
                    lab_Safra.Enabled = True
                    txt_Servicos.Enabled = True

                    btn_Transportador.Enabled = True
                    lab_Transportador.Enabled = True
                    txt_Transportador.Enabled = True

                    lab_PrServicos.Enabled = True
                    txt_Servicos.Enabled = True

                    btn_Contrato.Enabled = True
                    lab_Contrato.Enabled = True
                    txt_Contrato.Enabled = True

                    cmb_Soja_Monsanto.Enabled = True
                    cmb_Resultado_Teste.Enabled = True

                    lab_Outro_Recebedor.Enabled = True
                    txt_Outro_Recebedor.Enabled = True
                    btn_Outro_Recebedor.Enabled = True
                    txt_Outro_Recebedor.Text = ""
                    lbl_Outro_Recebedor.Text = ""
            End Select

            ' Evaluated on its own, whatever report was chosen above. The three listed layouts
            ' enable the silo text box and its button. Any other layout leaves them in their
            ' current state because nothing here disables them, so switching from "Silo" to
            ' another layout keeps the silo filter enabled.
            Select Case cmb_Layout.Text
                Case "Layout 2", "Silo", "Entidade"
                    txtSilo.Enabled = True
                    btnSilo.Enabled = True
            End Select


        Catch ex As Exception
            ' Any exception raised while the controls are updated is caught here. It is reported
            ' with its message plus the current method name, read through reflection. A failure
            ' part-way through leaves the controls set before it already changed.
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

End Class
