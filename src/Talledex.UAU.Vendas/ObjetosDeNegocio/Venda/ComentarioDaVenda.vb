Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Validacoes
Imports System.Xml
Imports System.Xml.Serialization

Namespace ObjetosDeNegocio.Venda
    Public Class ComentarioDaVenda
        Implements IDisposable

#Region "Membros"
        Private disposed As Boolean = False
        ''' <summary>
        ''' Replaced by a new list on each EstaValido run, so earlier references keep stale
        ''' messages.
        ''' </summary>
        Private _inconsistencias As List(Of String) = New List(Of String)
#End Region

#Region "Destrutor"
        Public Sub Dispose() Implements IDisposable.Dispose
            [Dispose](True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Only clears the message list, and only when disposing is True.
        ''' </summary>
        Protected Overridable Sub [Dispose](disposing As Boolean)
            If Not Me.disposed Then
                If disposing Then
                    If _inconsistencias IsNot Nothing Then
                        _inconsistencias.Clear()
                    End If
                    disposed = True
                End If
            End If
        End Sub
#End Region

#Region "Propriedades"
        Public ReadOnly Property Inconsistencias() As List(Of String)
            Get
                Return _inconsistencias
            End Get
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Usuario As String

        ''' <summary>
        ''' DataType "date" makes XmlSerializer write only the date part, so any time of day is lost
        ''' in the XML.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property Data As Date?

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Comentario As String

        ''' <summary>
        ''' Always False, so the message list never appears in the serialized XML.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property InconsistenciasSpecified() As Boolean
            Get
                Return False
            End Get
        End Property

#End Region

#Region "Métodos"
        ''' <summary>
        ''' Sale 15 in obra "ab1" gives the title "VENDAS 15-AB1". The Finally block disposes the
        ''' GerAnexo instance even when the insert throws.
        ''' </summary>
        Public Sub Salvar(Empresa As Short, Obra As String, NumeroDaVenda As Integer)

            Dim daoAnexo As New Comp.GerAnexo
            Dim titulo As String
            Dim tipoDeComentario As Enumeradores.EnumeradoresVenda.TipoDeComentario = Enumeradores.EnumeradoresVenda.TipoDeComentario.Interno
            Try
                titulo = "VENDAS " & CType(NumeroDaVenda, String) & "-" & Obra

                ' Only CR+LF pairs are replaced by VendasComentarios.NovaLinha, so a lone LF or CR
                ' passes through unchanged.
                daoAnexo.InserirComentario(tipoDeComentario, titulo.ToUpper, Replace(Me.Comentario, Chr(13) & ChrW(10), Talledex.UAU.Vendas.Comentarios.VendasComentarios.NovaLinha), Me.Data, Me.Usuario, Empresa)
            Catch ex As Exception
                Throw
            Finally
                daoAnexo.Dispose()
            End Try


        End Sub

        ''' <summary>
        ''' Builds the title exactly as Salvar does, so both address the same stored comment. Data
        ''' must be set, because converting a Nothing Date? to Date throws
        ''' InvalidOperationException.
        ''' </summary>
        Public Sub Excluir(Empresa As Short, Obra As String, NumeroDaVenda As Integer)

            Dim daoAnexo As New Comp.GerAnexo
            Dim anexo As New Comentario
            Dim titulo As String
            Dim tipoDeComentario As Enumeradores.EnumeradoresVenda.TipoDeComentario = Enumeradores.EnumeradoresVenda.TipoDeComentario.Interno
            Try
                titulo = UCase("VENDAS " & CType(NumeroDaVenda, String) & "-" & Obra)

                anexo.Delete("Todos", CType(Me.Data, Date), titulo, CType(tipoDeComentario, Byte), Me.Usuario, "Todos")

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Collects every failure instead of stopping early. TestarQuantidadeDeCaracteres enforces
        ''' limits of 8 characters for the user and 65535 for the text, and is reached only when the
        ''' value is non-empty.
        ''' </summary>
        Public Function EstaValido(dataDaVenda As Date) As Boolean

            Dim retorno As Boolean = True
            Dim validacoes As New ValidacoesDaVenda
            Dim validacoesGerais As New Talledex.UAU.Vendas.Validacoes.ValidacoesGerais
            Try

                _inconsistencias = New List(Of String)

                If String.IsNullOrEmpty(Me.Usuario) Then
                    retorno = False
                    _inconsistencias.Add("    - O usuário de cadastro do comentário não foi informado.")
                Else
                    If Not validacoesGerais.TestarQuantidadeDeCaracteres(Me.Usuario, 8) Then
                        retorno = False
                        _inconsistencias.Add("    - O usuário inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If
                End If

                If Not validacoes.PreencheuData(Me.Data) Then
                    retorno = False
                    _inconsistencias.Add("    - A data do comentário não foi informado.")
                End If

                If String.IsNullOrEmpty(Me.Comentario) Then
                    retorno = False
                    _inconsistencias.Add("    - O comentário não foi informado.")
                Else
                    If Not validacoesGerais.TestarQuantidadeDeCaracteres(Me.Comentario, 65535) Then
                        retorno = False
                        _inconsistencias.Add("    - O limite de caracteres do comentário foi excedido.")
                    End If
                End If

                Return retorno

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Copies data only when the keyed lookup returns at least one row; otherwise the
        ''' properties keep their current values.
        ''' </summary>
        Public Sub Consultar(codigoDoGrupo As String, dataHora As Date, numeroDocumento As String, TipoDeComentario As Byte, usuarioDeCadastro As String, usuarioLogado As String)
            Dim daoAnexo As New Comp.GerAnexo
            Dim daoComentarios As Comentario
            Try
                daoComentarios = New Comentario
                daoComentarios.LoadByPrimaryKey(codigoDoGrupo, dataHora, numeroDocumento, TipoDeComentario, usuarioDeCadastro, usuarioLogado)
                If daoComentarios.RowCount > 0 Then
                    Carregar(daoComentarios.GetInfoData)
                End If
            Catch ex As Exception
                Throw

            End Try
        End Sub

        ''' <summary>
        ''' A Nothing record leaves the object unchanged. DataHora_Com goes into Data unchanged, so
        ''' the time of day is kept in memory even though XML output drops it.
        ''' </summary>
        Public Sub Carregar(dadosDoComentario As ComentarioInfo)

            Try
                If dadosDoComentario IsNot Nothing Then
                    Me.Comentario = dadosDoComentario.Comentario_Com
                    Me.Data = dadosDoComentario.DataHora_Com
                    Me.Usuario = dadosDoComentario.User_Com
                End If
            Catch ex As Exception
                Throw
            End Try

        End Sub

#End Region


    End Class
End Namespace
