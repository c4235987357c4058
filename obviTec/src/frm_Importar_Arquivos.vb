Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO
Imports Mivorio.Empresarial.DBO

''' <summary>
''' The documents (TBL_BIBLIOTECA_DOCUMENTOS) of the record shown on the screen that opened this one: the caller
''' sets frm_Chamou to its Name and shows the code in its lbl_Cod. Files are imported into the database, saved
''' back to disk or deleted.
''' </summary>
Public Class frm_Importar_Arquivos

    Private Ds_Form As String = ""
    Private Cd_Referencia As Long

    Private Sub frm_Importar_Arquivos_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Ds_Form = frm_Chamou
            Dim Chamou As Form = Application.OpenForms(Ds_Form)
            ' Val turns non-numeric text into 0, so a blank lbl_Cod gives code 0. If the caller is
            ' not open, Cd_Referencia also stays 0. If the caller has no lbl_Cod, First() throws
            ' and the error goes to Trata_Erros.
            If Chamou IsNot Nothing Then Cd_Referencia = Val(Chamou.Controls.Find("lbl_Cod", True).First().Text)
            Me.Text = Me.Text & " - " & Ds_Form & " " & Cd_Referencia
            Call Carrega_Arquivos()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub Carrega_Arquivos()
        Dim Ds_Arquivos As New DataSet
        ' OleDb binds "?" placeholders by position, so the two parameters below must stay in this
        ' order: form name, then record code.
        Dim Da_Arquivos As New OleDbDataAdapter("SELECT CD_ARQUIVO, DS_ARQUIVO, DT_CADASTRO FROM DBO.SEL_BIBLIOTECA_DOCUMENTOS WHERE (DS_FORM = ?) AND (CD_REFERENCIA = ?) ORDER BY CD_ARQUIVO", CnBanco.ConnectionString)
        Da_Arquivos.SelectCommand.Parameters.AddWithValue("?", Ds_Form)
        Da_Arquivos.SelectCommand.Parameters.AddWithValue("?", Cd_Referencia)
        Da_Arquivos.Fill(Ds_Arquivos, "SEL_BIBLIOTECA_DOCUMENTOS")
        dgv_Arquivos.DataSource = Ds_Arquivos.Tables("SEL_BIBLIOTECA_DOCUMENTOS")
    End Sub

    Private Function Arquivo_Selecionado() As Long
        ' A return of 0 means no row is selected, and the save and delete handlers then do
        ' nothing.
        If dgv_Arquivos.CurrentRow Is Nothing Then Return 0
        Return dgv_Arquivos.CurrentRow.Cells("CD_ARQUIVO").Value
    End Function

    Private Sub btn_Importar_Click(sender As Object, e As EventArgs) Handles btn_Importar.Click
        Try
            Using Dlg As New OpenFileDialog With {.Title = "Importar Arquivo/Documento"}
                If Dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
                ' Only the file name is stored, not its folder. The whole file is read into memory
                ' and saved in BL_ARQUIVO, and the server's GETDATE() supplies the date.
                RepositorioBaseEmpresarial.ObterInstancia.ExecutarComando(
                    "INSERT INTO DBO.TBL_BIBLIOTECA_DOCUMENTOS (DS_ARQUIVO, DS_FORM, CD_REFERENCIA, BL_ARQUIVO, CD_USUARIO, DT_CADASTRO) VALUES (@p0, @p1, @p2, @p3, @p4, GETDATE())",
                    Path.GetFileName(Dlg.FileName), Ds_Form, Cd_Referencia, File.ReadAllBytes(Dlg.FileName), CInt(Codigo_Usuario))
            End Using
            ' Cancelling the dialog leaves by Exit Sub above, so the list reloads only after an
            ' insert.
            Call Carrega_Arquivos()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Salvar_Como_Click(sender As Object, e As EventArgs) Handles btn_Salvar_Como.Click
        Try
            If Arquivo_Selecionado() = 0 Then Exit Sub
            ' The stored document name is offered as the default file name.
            Using Dlg As New SaveFileDialog With {.FileName = dgv_Arquivos.CurrentRow.Cells("DS_ARQUIVO").Value}
                If Dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
                ' The content is read from the table by the selected code, because the grid holds
                ' only the code, name and date.
                File.WriteAllBytes(Dlg.FileName, RepositorioBaseEmpresarial.ObterInstancia.BuscarPorQuery(Of Byte())(
                    "SELECT BL_ARQUIVO FROM DBO.TBL_BIBLIOTECA_DOCUMENTOS WHERE CD_ARQUIVO = @p0", Arquivo_Selecionado()))
            End Using
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Excluir_Click(sender As Object, e As EventArgs) Handles btn_Excluir.Click
        Try
            If Arquivo_Selecionado() = 0 Then Exit Sub
            ' No is the default button, so pressing Enter keeps the document.
            If MsgBox("Confirma Exclusão do Arquivo : " & dgv_Arquivos.CurrentRow.Cells("DS_ARQUIVO").Value & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub
            ' The delete is keyed on CD_ARQUIVO alone; the list is then reloaded without it.
            RepositorioBaseEmpresarial.ObterInstancia.ExecutarComando("DELETE FROM DBO.TBL_BIBLIOTECA_DOCUMENTOS WHERE CD_ARQUIVO = @p0", Arquivo_Selecionado())
            Call Carrega_Arquivos()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    ''' <summary>The library search lists this record's documents (frm_Nome = the caller); the chosen one is selected here.</summary>
    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            ' Clearing it first stops a code left by an earlier search from selecting a row here.
            ' Clearing it again afterwards keeps this result from reaching later screens.
            Codigo_Pesquisado = 0
            ' These are shared values the search reads. This form's own key was copied into
            ' Ds_Form at load, so overwriting frm_Chamou does not change it.
            frm_Nome = Ds_Form
            frm_Chamou = Me.Name
            Call Centra_Pesquisa(frm_PesqImportar_Arquivos, Me.Name)
            ' The code chosen in the search is matched against the loaded rows, and the matching
            ' row becomes the current one.
            For Each Linha As DataGridViewRow In dgv_Arquivos.Rows
                If Linha.Cells("CD_ARQUIVO").Value = Codigo_Pesquisado Then dgv_Arquivos.CurrentCell = Linha.Cells("DS_ARQUIVO")
            Next
            Codigo_Pesquisado = 0
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Me.Close()
    End Sub

End Class
