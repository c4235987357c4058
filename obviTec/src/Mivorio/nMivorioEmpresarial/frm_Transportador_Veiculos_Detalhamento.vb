Imports Mivorio.Empresarial.DBO

Namespace Global.nMivorioEmpresarial

    ''' <summary>The vehicles of the carrier of the calling screen (SEL_ENTIDADES_VEICULOS).</summary>
    Public Class frm_Transportador_Veiculos_Detalhamento
        Inherits System.Windows.Forms.Form

        Friend WithEvents dgv_Veiculos As DataGridView

        ''' <summary>
        ''' Carrier code read once from the calling screen's lbl_Cod as the form is built; 0 when
        ''' that screen is not open or the label is not a number.
        ''' </summary>
        Private ReadOnly _codigoTransportador As Integer

        Public Sub New()
            _codigoTransportador = CodigoEntidadeChamador()
            ' View only: the grid cannot be edited or grow a new row, and the form has no save.
            dgv_Veiculos = New DataGridView With {.Name = "dgv_Veiculos", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
                                                  .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
            Controls.Add(dgv_Veiculos)
            Name = "frm_Transportador_Veiculos_Detalhamento"
            Text = "Veículos do Transportador " & _codigoTransportador
            ClientSize = New Size(640, 300)
        End Sub

        Private Sub frm_Transportador_Veiculos_Detalhamento_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            Try
                ' Loaded once as the form opens; vehicles changed elsewhere show only when the
                ' form is opened again. A failure is reported and leaves the grid empty.
                dgv_Veiculos.DataSource = RepositorioBaseEmpresarial.ObterInstancia.Consultar(
                    "SELECT CD_VEICULO, NR_PLACA, DS_VEICULO, DS_MODELO_VEICULO, DS_MOTORISTA, VL_TARA_VEICULO FROM DBO.SEL_ENTIDADES_VEICULOS WHERE CD_TRANSPORTADOR = @p0 ORDER BY CD_VEICULO",
                    _codigoTransportador)
            Catch ex As Exception
                Global.obviTec.Procedures.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Name)
            End Try
        End Sub

    End Class

End Namespace
