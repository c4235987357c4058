' A Windows Forms lookup dialog that lists addresses fetched from the ViaCep API and lets the user
' filter them and pick one. The three-argument constructor loads the list once, and the Shown
' handler then sets up the combos and calls Pesquisar, which binds either the full list or a
' filtered copy to the grid. Enter in the text box filters again. A double-click or Enter on the
' grid calls Selecionar, which hands the chosen address to the origin form and closes the dialog.
' FormOrigem must be set before selection, or no address is passed back.
Imports System.ComponentModel
Imports System.Web.Services
Imports Mivorio.Empresarial.Negocios
Imports Mivorio.Empresarial.Utilitarios
Imports Mivorio.ViaCep

Public Class frmBuscarCep

    ''' <summary>
    ''' Indexes of the cmb_Campos items that Pesquisar switches on, so they must match the combo's
    ''' item order; for example, index 1 filters on Logradouro.
    ''' </summary>
    Private _cepMenu As Integer = 0
    Private _enderecoMenu As Integer = 1
    Private _complementoMenu As Integer = 2
    Private _bairroMenu As Integer = 3
    Private _estadoMenu As Integer = 4
    ''' <summary>
    ''' Starts as an empty list, so the parameterless constructor gives an empty grid instead of a
    ''' null data source.
    ''' </summary>
    Private _enderecos As List(Of Endereco) = New List(Of Endereco)
    ''' <summary>
    ''' Typed as Object so Selecionar can set Endereco on any caller form by late binding.
    ''' </summary>
    Private _formOrigem As Object

    Property FormOrigem As Object
        Get
            Return _formOrigem
        End Get
        Set(value As Object)
            _formOrigem = value
        End Set
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.


    End Sub

    ''' <summary>
    ''' The API query runs before InitializeComponent and has no Try here, so any exception it
    ''' raises reaches the caller before the form's controls exist.
    ''' </summary>
    Public Sub New(uf As String, cidade As String, endereco As String)

        _enderecos = ApiViaCep.ConsultarEnderecos(uf, cidade, endereco)

        ' This call is required by the designer.
        InitializeComponent()

        '' Add any initialization after the InitializeComponent() call.



    End Sub

    Private Sub txt_Texto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            ' Keys are passed through Numeros when index 0 is selected and through Letras when
            ' index 1 is selected; any other index leaves the key unchanged.
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case 1
                    e.KeyChar = Letras(e.KeyChar)
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message() & ControlChars.NewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub txt_Texto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            ' Enter filters the grid, then a TAB is sent to move focus past the text box.
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                Pesquisar()
                SendKeys.Send("{TAB}")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message() & ControlChars.NewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub Pesquisar()
        Try
            ' The full list is bound first, so leaving early on empty text still shows every
            ' address.
            dgv_Pesquisa.DataSource = _enderecos

            If String.IsNullOrEmpty(txt_Texto.Text) Then : Exit Sub : End If

            ' Text made only of spaces falls through to the full list.
            If Not String.IsNullOrEmpty(txt_Texto.Text.Trim) Then
                Dim enderecos As List(Of Endereco) = New List(Of Endereco)
                Select Case cmb_Campos.SelectedIndex
                    Case _cepMenu
                        ' The match is a case-insensitive substring test because both sides are
                        ' lowered; typing "013" keeps every CEP that contains "013" anywhere.
                        enderecos = (From endereco In _enderecos
                                     Where endereco.CEP.ToLower.Contains(txt_Texto.Text.ToLower)
                                     Select endereco).ToList
                    Case _enderecoMenu
                        enderecos = (From endereco In _enderecos
                                     Where endereco.Logradouro.ToLower.Contains(txt_Texto.Text.ToLower)
                                     Select endereco).ToList
                    Case _complementoMenu
                        enderecos = (From endereco In _enderecos
                                     Where endereco.Complemento.ToLower.Contains(txt_Texto.Text.ToLower)
                                     Select endereco).ToList
                    Case _bairroMenu
                        enderecos = (From endereco In _enderecos
                                     Where endereco.Bairro.ToLower.Contains(txt_Texto.Text.ToLower)
                                     Select endereco).ToList
                    ' For example, typing "sp" keeps addresses whose UF is "SP".
                    Case _estadoMenu
                        enderecos = (From endereco In _enderecos
                                     Where endereco.UF.ToLower.Contains(txt_Texto.Text.ToLower)
                                     Select endereco).ToList
                End Select
                ' If the selected index matches no case, such as -1, enderecos stays empty and the
                ' grid shows no rows.
                dgv_Pesquisa.DataSource = enderecos

            Else
                dgv_Pesquisa.DataSource = _enderecos
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message() & ControlChars.NewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        Selecionar()
    End Sub

    Private Sub Selecionar()
        ' With no rows, nothing happens and the form stays open.
        If dgv_Pesquisa.RowCount > 0 Then
            st_Pesquisa.Text = "Aguarde... Selecionando Dados."
            ' DoEvents lets the status text paint before the selection work runs.
            Application.DoEvents()
            If _formOrigem IsNot Nothing Then
                ' This is late bound, so the origin form must expose a writable Endereco property.
                ' The address bound to the selected row is passed on.
                _formOrigem.Endereco = CType(dgv_Pesquisa.CurrentRow.DataBoundItem, Endereco)
            End If

            SendKeys.Send("{TAB}")
            Me.Close()
        End If
    End Sub

    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                Selecionar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message() & ControlChars.NewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub frmBuscarCep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Select Case Asc(e.KeyChar)
                ' Enter (13) is marked handled and so goes no further, while Escape (27) closes
                ' the form.
                Case 13
                    e.Handled = True
                Case 27
                    Me.Close()
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message() & ControlChars.NewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub frmBuscarCep_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        carregaImagens()
        Carrega_Configuracoes_Formulario(Me)
        ' The field and method combos are set before Pesquisar runs, so the first binding uses the
        ' configured field.
        cmb_Campos.SelectedIndex = Codigo_Campo
        cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)
        AlinhaHeader()
        Pesquisar()
    End Sub

    Private Sub AlinhaHeader()
        ' Turning off column generation means the grid shows only its designer-defined columns
        ' when Pesquisar binds the list.
        dgv_Pesquisa.AutoGenerateColumns = False
    End Sub

    Private Sub carregaImagens()
        Try
            ' Images are taken by position from the main form's image list, and a missing index is
            ' reported through Trata_Erros.
            Nav_Bar.ImageList = frm_Principal.img_Menus
            btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            btn_Sair.Image = frm_Principal.img_Menus.Images(9)
        Catch ex As Exception
            Trata_Erros(ex.Message() & ControlChars.NewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Me.Close()
    End Sub

    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Pesquisar()
    End Sub

End Class
