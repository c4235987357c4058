' Status-bar and input-field helpers for the main form's editing screens: focus handlers shade a
' field lavender, store its text in Variaveis.txt_DescCampo and write a hint to
' frm_Principal.st_Status, while the blur handler restores white and tidies spacing. A
' row-deletion helper removes every record matching a column value through an ADODB client cursor
' on ConexaoBd.CnBanco. Each routine sends exceptions to Trata_Erros with the method name appended
' instead of rethrowing them.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Management
Imports System.Text.RegularExpressions
Imports ADODB
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Win32
Imports Mivorio.Empresarial
Imports Mivorio.Empresarial.Bibliotecas.Sistema
Imports Mivorio.Empresarial.BD
Imports Mivorio.Empresarial.Design
Imports Mivorio.Empresarial.Design.ViewModels
Imports Mivorio.Empresarial.Entities
Imports Mivorio.Empresarial.Repositorio
Imports Mivorio.Empresarial.Utilitarios
Imports System.Net.Http
Imports System.Web.Services.Protocols
Imports System.Data.SqlClient
Imports Ninject
Imports nMivorioEmpresarial

Partial Module Procedures

#Region "Controles..."

    Public Sub ComFocus(Campo As Control, Info As String, Comando As Integer)

        Try

            Variaveis.txt_DescCampo = Campo.Text
            Campo.BackColor = Color.Lavender

            ' Comando 0 shows Info alone and 1 appends the search-key description; any other value
            ' leaves the status bar as it was.
            Select Case Comando
                Case 0
                    frm_Principal.st_Status.Text = Info
                Case 1
                    frm_Principal.st_Status.Text = Info + " - " + Funcoes.Busca_Descricao_Tecla(Variaveis.Cd_Campo_Pesq) + " p/ Pesquisar."
            End Select

        Catch ex As Exception
            Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

#End Region

#Region "Geral..."

    Public Sub Deleta_RegTabela(Tabela As String, Campo As String, Valor As Long)

        Dim Rst As ADODB.Recordset = Nothing

        Try

            ' An empty table name exits before the status text or the connection is touched.
            If Len(Tabela) = 0 Then Exit Sub
            frm_Principal.st_Status.Text = "Aguarde... Excluíndo Itens Relacionados."
            ' Lets the status text repaint before the possibly long query runs on the UI thread.
            System.Windows.Forms.Application.DoEvents()

            Dim SQL_Itens As String

            Rst = New ADODB.Recordset
            Rst.ActiveConnection = ConexaoBd.CnBanco
            Rst.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            ' For Tabela "Itens", Campo "Id" and Valor 5 this yields "SELECT Itens.Id FROM Itens
            ' Where (Itens.Id = 5)".
            SQL_Itens = "SELECT " & Tabela & "." & Campo &
                                      " FROM " & Tabela &
                                            " Where (" & Tabela & "." & Campo & " = " & Valor & ")"

            ' A client-side cursor with optimistic locking gives a usable RecordCount and allows
            ' Delete on each fetched row.
            Rst.Open(SQL_Itens, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

            SQL_Itens = String.Empty

            If Rst.RecordCount > 0 Then
                ' Deletes the current row and then steps forward until EOF.
                While Not Rst.EOF
                    Rst.Delete()
                    Rst.MoveNext()
                End While
            End If

            Rst.Close()
            Rst = Nothing
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            ' On failure the status bar keeps the "Aguarde..." text, since "Pronto." is only set
            ' on success.
            Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Closes a recordset left open by an exception; after a normal run Rst is already
            ' Nothing.
            If Rst IsNot Nothing AndAlso Rst.State <> ADODB.ObjectStateEnum.adStateClosed Then Rst.Close()
        End Try

    End Sub

#End Region

#Region "Controles Janela..."

    Public Sub ComFocus_ToolStrip(Formulario As Form, Campo As ToolStripTextBox, Info As String, Comando As Integer)

        Try

            Variaveis.txt_DescCampo = Campo.Text
            Campo.BackColor = Color.Lavender

            ' Same status rules as ComFocus, applied to a toolbar text box.
            Select Case Comando
                Case 0
                    frm_Principal.st_Status.Text = Info
                Case 1
                    frm_Principal.st_Status.Text = Info + " - " + Funcoes.Busca_Descricao_Tecla(Variaveis.Cd_Campo_Pesq) + " p/ Pesquisar."
            End Select

        Catch ex As Exception
            Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Public Sub SemFocus_ToolStrip(Formulario As Form, Campo As ToolStripTextBox, Tipo As Byte)

        Try

            ' Tipo 1 or 2 restores white; other values keep the current colour.
            Select Case Tipo
                Case 1
                    Campo.BackColor = Color.White
                Case 2
                    Campo.BackColor = Color.White

                Case Else
                    'Nada
            End Select

            ' For example, "  a   b " becomes "a b".
            Campo.Text = Trim(Regex.Replace(Campo.Text, " +", " ")) 'Retira Espaços em excesso Dentro a Cadeia de Caracteres...

        Catch ex As Exception
            Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try


    End Sub

#End Region

End Module
