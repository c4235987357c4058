Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Entities.Usuarios

Namespace Global.Mivorio.Empresarial.Repositorio.Usuarios

    ''' <summary>
    ''' Users (TBL_USUARIOS), their shortcut keys (TBL_USUARIOS_TECLAS) and their sessions
    ''' (TBL_USUARIOS_LOGIN). Passwords are kept as the program's Cryptografia.clsCryptHash of the
    ''' typed text.
    ''' </summary>
    Partial Public Class UsuarioRepositorio

        ''' <summary>
        ''' Database access set once by the constructor.
        ''' </summary>
        Private ReadOnly _repositorio As RepositorioBaseEmpresarial

        Public Sub New(repositorio As RepositorioBaseEmpresarial)
            _repositorio = repositorio
        End Sub

        ''' <summary>
        ''' The columns ParaUsuario reads by name. ObterUsuario and Autenticar both select this
        ''' list, so the mapper finds every column it needs.
        ''' </summary>
        Private Const Colunas As String = "CD_CODUSUARIO, DS_LOGIN, DS_NOME, DS_EMAIL, X_ADMINISTRADOR, X_CONFIGURAR_IMPRESSAO, NR_ESTILO_IMPRESSAO, NR_DESTINO_IMPRESSAO"

        Public Function ObterUsuario(codigo As Integer) As Usuario
            ' An unknown code gives Nothing.
            Dim tabela = _repositorio.Consultar("SELECT " & Colunas & " FROM DBO.TBL_USUARIOS WHERE CD_CODUSUARIO = @p0", codigo)
            Return If(tabela.Rows.Count = 0, Nothing, ParaUsuario(tabela.Rows(0)))
        End Function

        ''' <summary>The active user with this login (any letter case) and password; Nothing when none.</summary>
        Public Function Autenticar(login As String, senha As String) As Usuario
            ' The typed password is hashed with clsCryptHash and compared with DS_SENHA inside the
            ' SQL, so DS_SENHA must hold that same hash. A Nothing password is hashed as "".
            Dim hash As String = New Global.obviTec.Cryptografia().clsCryptHash(If(senha, ""))
            ' UPPER on both sides makes the login match regardless of case, and the login is
            ' trimmed first, so " admin " matches "ADMIN". Users whose X_ATIVO is not 1 are never
            ' found.
            Dim tabela = _repositorio.Consultar("SELECT " & Colunas & " FROM DBO.TBL_USUARIOS WHERE UPPER(DS_LOGIN) = UPPER(@p0) AND DS_SENHA = @p1 AND X_ATIVO = 1",
                                                If(login, "").Trim(), hash)
            ' An unknown login, a wrong password and an inactive user all give the same Nothing.
            If tabela.Rows.Count = 0 Then Return Nothing
            Dim usuario = ParaUsuario(tabela.Rows(0))
            ' The typed password, not its hash, is put on the returned user.
            usuario.Senha = senha
            Return usuario
        End Function

        Public Function ObterTeclasConfiguracao(codigoUsuario As Integer) As TeclasUsuario
            Dim tabela = _repositorio.Consultar("SELECT CD_NOVO, CD_EDITAR, CD_EXCLUIR, CD_PESQUISAR, CD_IMPRIMIR, CD_SALVAR, CD_CANCELAR, CD_AJUDA, CD_INFOTAB, CD_SAIR, CD_CAMPO_PESQ " &
                                                "FROM DBO.TBL_USUARIOS_TECLAS WHERE CD_CODUSUARIO = @p0", codigoUsuario)
            ' A user without a shortcut row gets Nothing, not an object full of zeros.
            If tabela.Rows.Count = 0 Then Return Nothing
            Dim l = tabela.Rows(0)
            ' Each NULL key code becomes 0 through Inteiro.
            Return New TeclasUsuario With {
                .TeclaNovo = Inteiro(l("CD_NOVO")), .TeclaEditar = Inteiro(l("CD_EDITAR")), .TeclaExcluir = Inteiro(l("CD_EXCLUIR")),
                .TeclaPesquisar = Inteiro(l("CD_PESQUISAR")), .TeclaImprimir = Inteiro(l("CD_IMPRIMIR")), .TeclaSalvar = Inteiro(l("CD_SALVAR")),
                .TeclaCancelar = Inteiro(l("CD_CANCELAR")), .TeclaAjuda = Inteiro(l("CD_AJUDA")), .TeclaInfoTab = Inteiro(l("CD_INFOTAB")),
                .TeclaSair = Inteiro(l("CD_SAIR")), .TeclaCampoPesquisar = Inteiro(l("CD_CAMPO_PESQ"))}
        End Function

        Public Sub AtualizarEmail(codigoUsuario As Integer, email As String)
            ' The e-mail binds to @p0 and the user code to @p1.
            _repositorio.Executar("UPDATE DBO.TBL_USUARIOS SET DS_EMAIL = @p0 WHERE CD_CODUSUARIO = @p1", email, codigoUsuario)
        End Sub

        ''' <summary>Opens the session row of the user on the database session spid.</summary>
        Public Sub RegistrarLogin(codigoUsuario As Integer, spid As Long, aplicativo As String)
            ' LOCALTIMESTAMP(0) stamps the database server's local time to whole seconds. A
            ' Nothing application name is stored as "", as RegistrarLogout also does, so the
            ' logout finds the same row.
            _repositorio.Executar("INSERT INTO DBO.TBL_USUARIOS_LOGIN (CD_USUARIO, CD_SPID, DS_APLICATIVO, DT_LOGIN) VALUES (@p0, @p1, @p2, LOCALTIMESTAMP(0))",
                                  codigoUsuario, spid, If(aplicativo, ""))
        End Sub

        ''' <summary>Closes the open session rows of the user on the database session spid.</summary>
        Public Sub RegistrarLogout(codigoUsuario As Integer, spid As Long, aplicativo As String)
            ' Only rows without a DT_LOGOUT and matching user, spid and application are closed.
            ' Every such open row is closed, and repeating the call changes nothing.
            _repositorio.Executar("UPDATE DBO.TBL_USUARIOS_LOGIN SET DT_LOGOUT = LOCALTIMESTAMP(0) WHERE CD_USUARIO = @p0 AND CD_SPID = @p1 AND DS_APLICATIVO = @p2 AND DT_LOGOUT IS NULL",
                                  codigoUsuario, spid, If(aplicativo, ""))
        End Sub

        ''' <summary>
        ''' Maps the Colunas columns: NULL numbers become 0, NULL texts become "", and a flag is
        ''' True only when it equals 1.
        ''' </summary>
        Private Shared Function ParaUsuario(l As DataRow) As Usuario
            Return New Usuario With {
                .Codigo = Inteiro(l("CD_CODUSUARIO")),
                .Login = Texto(l("DS_LOGIN")),
                .NomeUsuario = Texto(l("DS_NOME")),
                .Email = Texto(l("DS_EMAIL")),
                .Administrador = Inteiro(l("X_ADMINISTRADOR")) = 1,
                .ExibirConfigurarImpressao = Inteiro(l("X_CONFIGURAR_IMPRESSAO")) = 1,
                .EstiloImpressao = Inteiro(l("NR_ESTILO_IMPRESSAO")),
                .NumeroDestinoImpressao = Inteiro(l("NR_DESTINO_IMPRESSAO"))}
        End Function

        ''' <summary>
        ''' Converts with DBNull as 0, so a NULL column never throws here.
        ''' </summary>
        Private Shared Function Inteiro(valor As Object) As Integer
            Return If(IsDBNull(valor), 0, Convert.ToInt32(valor))
        End Function

        Private Shared Function Texto(valor As Object) As String
            ' Converts with DBNull as "".
            Return If(IsDBNull(valor), "", Convert.ToString(valor))
        End Function

    End Class

End Namespace
