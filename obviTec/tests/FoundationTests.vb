Imports System.Reflection

''' <summary>
''' The shared rules every screen rests on (Funcoes, Procedures): the KeyPress filters, the date and time checks, the
''' key names the toolbar buttons send, ToInteger, the error-marker check, the error dialog, and the routines that
''' enable, clear and snapshot a registration screen. Screens are built here from plain controls named as the
''' program's screens name them.
''' </summary>
Public Class FoundationTests

    <Fact>
    Public Sub Numeros_deixa_passar_digitos_e_teclas_de_controle_e_anula_o_resto()
        ' Numeros returns a digit's code unchanged and also lets backspace (8) and Enter (13)
        ' through. Every other key gives 0, which a KeyPress handler writes back as a null
        ' character.
        Assert.Equal(AscW("7"c), Funcoes.Numeros(AscW("7"c)))
        Assert.Equal(8, Funcoes.Numeros(8))
        Assert.Equal(13, Funcoes.Numeros(13))
        Assert.Equal(0, Funcoes.Numeros(AscW("a"c)))
        Assert.Equal(0, Funcoes.Numeros(AscW(","c)))
        Assert.Equal(0, Funcoes.Numeros(AscW(" "c)))
    End Sub

    <Fact>
    Public Sub NumerosD_aceita_a_virgula_decimal_e_nao_o_ponto()
        ' 44 is the comma. NumerosD keeps it for decimal entry, and the period gives 0.
        Assert.Equal(44, Funcoes.NumerosD(44))
        Assert.Equal(AscW("5"c), Funcoes.NumerosD(AscW("5"c)))
        Assert.Equal(0, Funcoes.NumerosD(AscW("."c)))
    End Sub

    <Fact>
    Public Sub NumerosP_aceita_o_ponto_e_virgula_que_separa_os_codigos()
        ' 59 is the semicolon. NumerosP keeps it, but refuses the comma that NumerosD accepts.
        Assert.Equal(59, Funcoes.NumerosP(59))
        Assert.Equal(0, Funcoes.NumerosP(44))
    End Sub

    <Fact>
    Public Sub Letras_passa_para_maiusculas_e_anula_a_barra_vertical()
        ' Letras uppercases accented letters as well (ç becomes Ç), leaves digits unchanged and
        ' turns the vertical bar into ChrW(0).
        Assert.Equal("A"c, Funcoes.Letras("a"c))
        Assert.Equal("Ç"c, Funcoes.Letras("ç"c))
        Assert.Equal("1"c, Funcoes.Letras("1"c))
        Assert.Equal(ChrW(0), Funcoes.Letras("|"c))
    End Sub

    <Fact>
    Public Sub Um_campo_de_codigo_so_recebe_os_digitos_digitados()
        Using tela As New Form, campo As New TextBox
            tela.Controls.Add(campo)
            ' Each typed character is replaced by Numeros' result, the way code fields filter
            ' their input.
            AddHandler campo.KeyPress, Sub(s, e) e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
            tela.Show()
            ' Typed as the keyboard does: one WM_CHAR per character.
            Dim wndProc = GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' For "1a2b", then backspace, then "3": the letters become null characters the box
            ' ignores, and the backspace erases the 2, leaving "13".
            For Each c As Char In "1a2b" & ChrW(8) & "3"
                ' &H102 is WM_CHAR. Sending it through the control's WndProc makes the TextBox
                ' raise KeyPress and insert text as real typing does. It needs the handle created
                ' by showing the form.
                wndProc.Invoke(campo, New Object() {Message.Create(campo.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)})
            Next
            Assert.Equal("13", campo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Format_Data_escreve_a_data_digitada_com_as_barras()
        ' Iniciar resets the recorded dialogs, so UltimaMensagem refers only to this test.
        Dialogos.Iniciar()
        Using campo As New TextBox
            ' Eight digits are read as ddMMyyyy and written with slashes.
            Assert.True(Funcoes.Format_Data(campo, "14122026"))
            Assert.Equal("14/12/2026", campo.Text)
            ' A short form with one-digit day and month and a two-digit year is padded and
            ' expanded, so 1/2/26 becomes 01/02/2026.
            Assert.True(Funcoes.Format_Data(campo, "1/2/26"))
            Assert.Equal("01/02/2026", campo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Format_Data_recusa_uma_data_que_nao_existe()
        Dialogos.Iniciar()
        Using campo As New TextBox With {.Text = "31022026"}
            ' 31 February does not exist. Format_Data returns False, shows the message and leaves
            ' the field's text untouched.
            Assert.False(Funcoes.Format_Data(campo, campo.Text))
            Assert.Equal("Data Inválida!", Dialogos.UltimaMensagem())
            Assert.Equal("31022026", campo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Format_Hora_escreve_a_hora_e_recusa_minutos_demais()
        Dialogos.Iniciar()
        Using campo As New TextBox
            ' "930" is read as 9:30 and padded to 09:30. "0975" is refused because 75 is outside
            ' 00 to 59.
            Assert.True(Funcoes.Format_Hora(campo, "930"))
            Assert.Equal("09:30", campo.Text)
            Assert.False(Funcoes.Format_Hora(campo, "0975"))
            Assert.Equal("Hora Inválida!", Dialogos.UltimaMensagem())
        End Using
    End Sub

    <Fact>
    Public Sub Busca_Descricao_Tecla_da_o_nome_que_o_SendKeys_usa()
        ' The names follow SendKeys' key codes, and Keys value 0 gives an empty string.
        Assert.Equal("F2", Funcoes.Busca_Descricao_Tecla(Keys.F2))
        Assert.Equal("F12", Funcoes.Busca_Descricao_Tecla(Keys.F12))
        Assert.Equal("ESC", Funcoes.Busca_Descricao_Tecla(Keys.Escape))
        Assert.Equal("PGDN", Funcoes.Busca_Descricao_Tecla(Keys.PageDown))
        Assert.Equal("A", Funcoes.Busca_Descricao_Tecla(Keys.A))
        Assert.Equal("", Funcoes.Busca_Descricao_Tecla(0))
    End Sub

    <Fact>
    Public Sub ToInteger_le_numeros_inteiros_e_devolve_o_padrao_no_resto()
        ' Leading zeros and surrounding spaces are accepted. A decimal comma, letters, Nothing and
        ' DBNull all return the given default.
        Assert.Equal(6, Funcoes.ToInteger("006", 0))
        Assert.Equal(12, Funcoes.ToInteger(" 12 ", 0))
        Assert.Equal(-1, Funcoes.ToInteger("12,5", -1))
        Assert.Equal(-1, Funcoes.ToInteger("abc", -1))
        Assert.Equal(7, Funcoes.ToInteger(Nothing, 7))
        Assert.Equal(7, Funcoes.ToInteger(DBNull.Value, 7))
    End Sub

    <Fact>
    Public Sub Verifica_ErrorProvider_acha_o_erro_de_um_campo_dentro_de_um_painel()
        Using tela As New Form, painel As New Panel, campo As New TextBox, marcador As New ErrorProvider
            painel.Controls.Add(campo)
            tela.Controls.Add(painel)
            ' The field sits inside a panel, so the check must search nested controls. Setting an
            ' empty error text counts as no error.
            Assert.False(Funcoes.Verifica_ErrorProvider(tela, marcador))
            marcador.SetError(campo, "Nome da Safra é Obrigatório.")
            Assert.True(Funcoes.Verifica_ErrorProvider(tela, marcador))
            marcador.SetError(campo, "")
            Assert.False(Funcoes.Verifica_ErrorProvider(tela, marcador))
        End Using
    End Sub

    <Fact>
    Public Sub Trata_Erros_mostra_a_mensagem_e_a_tela_de_origem_em_frm_Erros()
        Dim mostrado As String = Nothing
        Dialogos.Iniciar()
        ' Closed from its title bar (MonoTests closes it with btn_OK).
        Dialogos.Quando("frm_Erros", Sub(f)
                                         mostrado = Campo(f, "txt_Erro").Text
                                         f.Close()
                                     End Sub)

        ' The message is followed by the origin screen's name. The registered handler reads
        ' frm_Erros' text and closes it.
        Procedures.Trata_Erros("Falha de teste" & vbNewLine & "Natureza do Evento: Gravar", "frm_Cereais_Safras")

        Assert.NotNull(mostrado)
        Assert.StartsWith("Falha de teste" & vbNewLine & "Natureza do Evento: Gravar", mostrado)
        Assert.Contains("frm_Cereais_Safras", mostrado)
        ' After it is closed, no frm_Erros instance may remain among the open forms.
        Assert.Empty(Application.OpenForms.OfType(Of frm_Erros)())
    End Sub

    <Fact>
    Public Sub Habilita_Campo_desabilita_os_campos_e_deixa_o_foco_no_txt_Foco()
        Using tela As New Form, grupo As New GroupBox, campo As New TextBox, botao As New Button
            grupo.Controls.Add(campo)
            tela.Controls.Add(grupo)
            tela.Controls.Add(botao)
            ' Cria_TxtFoco adds the txt_Foco control, which takes the focus when the fields are
            ' disabled.
            Procedures.Cria_TxtFoco(tela)
            tela.Show()
            tela.ActiveControl = campo

            ' The TextBox inside the GroupBox is disabled while the Button stays enabled. Focus
            ' leaves the disabled field for txt_Foco.
            Procedures.Habilita_Campo(Procedures.Campo_Desabilitado, tela)
            Assert.False(campo.Enabled)
            Assert.True(botao.Enabled)
            Assert.Equal("txt_Foco", tela.ActiveControl.Name)

            Procedures.Habilita_Campo(Procedures.Campo_Habilitado, tela)
            Assert.True(campo.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Type_Cast_limpa_a_tela_e_o_codigo_deixa_de_ser_numerico()
        Using tela As New Form, codigo As New Label With {.Name = "lbl_Cod", .Text = "00012"},
              rotulo As New Label With {.Name = "Label1", .Text = "Safra"},
              campo As New TextBox With {.Text = "SAFRA 2025"}, marca As New CheckBox With {.Checked = True},
              barra As New StatusStrip, cadastro As New ToolStripStatusLabel With {.Name = "lbl_DtCadastro", .Text = "01/01/2026"}
            barra.Items.Add(cadastro)
            tela.Controls.AddRange(New Control() {codigo, rotulo, campo, marca, barra})

            ' Type_Cast clears text boxes, check boxes and the status label lbl_DtCadastro. It
            ' leaves the Label1 caption alone and sets lbl_Cod to a non-numeric text.
            Procedures.Type_Cast(tela)

            Assert.False(IsNumeric(codigo.Text))
            Assert.Equal("", campo.Text)
            Assert.False(marca.Checked)
            Assert.Equal("", cadastro.Text)
            Assert.Equal("Safra", rotulo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Carrega_Vetor_Dados_Tela_guarda_valor_e_nome_de_cada_campo()
        Using tela As New Form, codigo As New Label With {.Name = "lbl_Cod", .Text = "12"},
              rotulo As New Label With {.Name = "Label1", .Text = "Safra"}, campo As New TextBox With {.Name = "txt_Safra", .Text = "SAFRA 2025"}
            tela.Controls.AddRange(New Control() {codigo, rotulo, campo})

            ' The array has 501 slots, indexes 0 to 500. Each filled slot joins a control's value,
            ' the Separa_Nome_Campo marker and the control's name. lbl_Cod is kept, but a plain
            ' label such as Label1 is skipped.
            Dim vetor = Procedures.Carrega_Vetor_Dados_Tela(tela)

            Assert.Equal(501, vetor.Length)
            Assert.Contains("12Separa_Nome_Campolbl_Cod", vetor)
            Assert.Contains("SAFRA 2025Separa_Nome_Campotxt_Safra", vetor)
            Assert.DoesNotContain(vetor, Function(v) v IsNot Nothing AndAlso v.EndsWith("Label1"))
        End Using
    End Sub

    <Fact>
    Public Sub Enter_Tab_leva_o_Enter_ao_proximo_campo()
        Using tela As New Form, primeiro As New TextBox With {.TabIndex = 0}, segundo As New TextBox With {.TabIndex = 1}
            tela.Controls.AddRange(New Control() {primeiro, segundo})
            tela.Show()
            tela.ActiveControl = primeiro

            Dim letra As New KeyPressEventArgs("a"c)
            ' Enter_Tab leaves every key except Enter unhandled. Enter is consumed and the focus
            ' moves to the next control in tab order.
            Procedures.Enter_Tab(tela, letra)
            Assert.False(letra.Handled)

            Dim enter As New KeyPressEventArgs(ChrW(13))
            Procedures.Enter_Tab(tela, enter)
            Assert.True(enter.Handled)
            Assert.Same(segundo, tela.ActiveControl)
        End Using
    End Sub

    <Fact>
    Public Sub CPFVALIDO_confere_os_digitos_verificadores()
        ' Changing the last check digit makes the number fail. A number of repeated digits is
        ' refused, and ten digits is the wrong length.
        Assert.True(Funcoes.CPFVALIDO("529.982.247-25"))
        Assert.False(Funcoes.CPFVALIDO("529.982.247-24"))
        Assert.False(Funcoes.CPFVALIDO("111.111.111-11"))
        Assert.False(Funcoes.CPFVALIDO("5299822472"))
    End Sub

    <Fact>
    Public Sub CheckIE_confere_a_inscricao_pela_regra_do_estado_e_Mascara_IE_a_escreve()
        ' CheckIE returns an empty string for a valid number and a message otherwise. ISENTO and
        ' punctuated input are accepted, while a changed check digit is refused.
        Assert.Equal("", Funcoes.CheckIE("ISENTO", "PR"))
        Assert.Equal("", Funcoes.CheckIE("123.45678-50", "PR"))
        Assert.Equal("", Funcoes.CheckIE("224/3658792", "RS"))
        Assert.Equal("", Funcoes.CheckIE("0013000001-9", "MT"))
        Assert.NotEqual("", Funcoes.CheckIE("1234567851", "PR"))
        ' Mascara_IE writes the bare digits in the layout of the given state.
        Assert.Equal("12345678-50", Funcoes.Mascara_IE("PR", "1234567850"))
        Assert.Equal("224/3658792", Funcoes.Mascara_IE("RS", "2243658792"))
    End Sub

    ''' <summary>The toolbar buttons send the user's keys (SendKeys): a click does what the key does on the screen.</summary>
    <Fact>
    Public Sub Botoes_da_barra_fazem_o_que_a_tecla_do_usuario_faz()
        Dim f = Abrir(Of frm_Cereais_Safras)()
        Try
            Dim clicar = Sub(nome As String)
                             ' The toolbar buttons are read as non-public instance properties of
                             ' the screen.
                             CType(f.GetType().GetProperty(nome, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), ToolStripButton).PerformClick()
                             ' DoEvents lets the screen process the keys the click sent before the
                             ' next step runs.
                             Application.DoEvents()
                         End Sub
            clicar("btn_Novo")
            Campo(f, "txt_Safra").Text = "SAFRA PELA BARRA"
            clicar("btn_Salvar")
            ' After saving, lbl_Cod holds the new code, and the row read back by that code shows
            ' the toolbar click saved it.
            Assert.Equal("SAFRA PELA BARRA", Valor("SELECT DS_SAFRA FROM DBO.TBL_CEREAIS_SAFRAS WHERE CD_SAFRA = " & CLng(Campo(f, "lbl_Cod").Text)))
        Finally
            ' Fechar runs in Finally, so the screen is closed even when an assertion fails.
            Fechar(f)
        End Try
    End Sub

End Class
