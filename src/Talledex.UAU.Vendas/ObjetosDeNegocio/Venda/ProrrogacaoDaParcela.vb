' Holds one extension of a parcel: its date and the user who made it, plus the inconsistency
' messages from the last validation. Consultar and Excluir look up rows in Prorrogacoes by key,
' company, extension number and a fixed extension type of 1, and RetornaInsert writes that same
' type. Carregar copies a loaded row into the properties, and EstaValida checks them and fills
' Inconsistencias, which the XML serializer skips. DataDeProrrogacao must hold a value before
' RetornaInsert is called.
Option Explicit On
Imports Talledex.UAU.Repositorio

Namespace ObjetosDeNegocio.Venda

    Partial Public Class ProrrogacaoDaParcela 
        Implements IDisposable

        Private disposed As Boolean = False


#Region "Eventos"

        Public Sub Dispose() Implements IDisposable.Dispose
            Me.Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Cleanup only empties the message list, and the flag makes later calls do nothing.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)

            ' Check to see if Dispose has already been called.
            If Not disposed Then
                If disposing Then
                    ' Dispose managed resources.
                    If Not _inconsistencias Is Nothing Then

                        _inconsistencias.Clear()

                    End If

                    ' Note that this is not thread safe.
                    disposed = True
                End If

            End If
        End Sub

#End Region

#Region "Propriedades"

        ''' <summary>
        ''' The list is created up front so Inconsistencias is never Nothing before EstaValida runs.
        ''' </summary>
        Public Sub New()
            _inconsistencias = New List(Of String)
        End Sub

        Private _inconsistencias As List(Of String)
        Public ReadOnly Property Inconsistencias() As List(Of String)
            Get
                Return _inconsistencias
            End Get
        End Property

        Private _DataDeProrrogacao As Nullable(Of Date)


        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")> _
        Public Property DataDeProrrogacao As Nullable(Of Date)
            Get
                Return _DataDeProrrogacao
            End Get
            Set(value As Nullable(Of Date))
                _DataDeProrrogacao = value
            End Set
        End Property

        Private _UsuarioProrrogacao As String
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property UsuarioProrrogacao() As String
            Get
                Return Me._UsuarioProrrogacao
            End Get
            Set(ByVal value As String)
                Me._UsuarioProrrogacao = value
            End Set
        End Property

        ''' <summary>
        ''' Because this returns False, the XmlSerializer's Specified convention keeps
        ''' Inconsistencias out of the XML at all times.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property InconsistenciasSpecified() As Boolean
            Get
                Return False
            End Get
        End Property


#End Region

#Region "Métodos"

        ''' <summary>
        ''' The column list and the values follow the same order: company, key, type, number, date,
        ''' user. The key and the constant type share one text line.
        ''' </summary>
        Public Function RetornaInsert(ByVal Empresa As Short, ByVal Chave As String, ByVal NumeroDaProrrogacao As Integer) As System.Text.StringBuilder
            Dim textoDoInsert As New System.Text.StringBuilder

            Try
                textoDoInsert.AppendLine(" INSERT INTO Prorrogacoes ")
                textoDoInsert.AppendLine(" ( ")
                textoDoInsert.AppendLine("   Empresa_pror ")
                textoDoInsert.AppendLine(" , Chave_ProR ")
                textoDoInsert.AppendLine(" , TipoPror_ProR ")
                textoDoInsert.AppendLine(" , NumProrrog_ProR ")
                textoDoInsert.AppendLine(" , Data_ProR ")
                textoDoInsert.AppendLine(" , Usuario_ProR ")
                textoDoInsert.AppendLine(" ) ")
                textoDoInsert.AppendLine(" VALUES ")
                textoDoInsert.AppendLine(" ( ")
                textoDoInsert.AppendFormat("    {0} ", Empresa)
                textoDoInsert.AppendFormat(" , '{0}'", If(Chave, String.Empty).Replace("'", "''"))
                ' The type is always 1, the same value Excluir and Consultar use in their key
                ' lookups, so rows written here can be found by those methods.
                textoDoInsert.AppendLine("   ,   1")
                textoDoInsert.AppendFormat(" ,  {0} ", NumeroDaProrrogacao)
                ' The date is written month, day, then four-digit year. Reading .Value throws when
                ' no date is set.
                textoDoInsert.AppendFormat(" , '{0}'", Me.DataDeProrrogacao.Value.ToString("MM/dd/yyyy"))
                textoDoInsert.AppendFormat(" , '{0}'", If(Me.UsuarioProrrogacao, String.Empty).Replace("'", "''"))
                textoDoInsert.AppendLine(" ); ")


                Return textoDoInsert

            Catch ex As Exception
                Throw
            End Try

        End Function

        Public Sub Excluir(ByVal Empresa As Short, ByVal Chave As String, ByVal NumeroDaProrrogacao As Integer)
            Dim DaoProrrogacoes As New Repositorio.Prorrogacoes
            Dim DaoProrrogacaoInfo As New Repositorio.ProrrogacoesInfo
            Try
                ' The key order here is key, company, number, then type 1. The row is deleted only
                ' when the lookup finds it, so a missing row is not an error.
                If DaoProrrogacoes.LoadByPrimaryKey(Chave, Empresa, NumeroDaProrrogacao, 1) Then
                    DaoProrrogacaoInfo = DaoProrrogacoes.GetInfoData()
                    DaoProrrogacoes.Delete(DaoProrrogacaoInfo)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub Consultar(ByVal Empresa As Short, ByVal Chave As String, ByVal NumeroDaProrrogacao As Integer)
            Dim DaoProrrogacoes As New Repositorio.Prorrogacoes
            Try
                If DaoProrrogacoes.LoadByPrimaryKey(Chave, Empresa, NumeroDaProrrogacao, 1) Then

                    ' When no row is found, the properties stay unchanged.
                    Me.Carregar(DaoProrrogacoes.GetInfoData())

                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub Carregar(ByVal dadosProrrogacoes As Repositorio.ProrrogacoesInfo)
            Try

                Me.DataDeProrrogacao = dadosProrrogacoes.Data_ProR
                Me.UsuarioProrrogacao = dadosProrrogacoes.Usuario_ProR

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' All checks run and each failure adds its own message, so the caller sees every problem
        ''' at once. Each call replaces the message list.
        ''' </summary>
        Public Function EstaValida() As Boolean
            Dim formularioValido As Boolean = True

            Dim validador As New Validacoes.ValidacoesDaVenda
            Dim validadorGeral As New Validacoes.ValidacoesGerais
            Try
                _inconsistencias = New List(Of String)
                If Not validador.PreencheuData(Me.DataDeProrrogacao) Then
                    formularioValido = False
                    _inconsistencias.Add("         - A data de prorrogação não está preenchida.")
                End If
                ' A null or empty user gets the "not informed" message and skips the length check,
                ' so only one user message is added. A filled user is tested against the limit of
                ' 8 characters.
                If String.IsNullOrEmpty(Me.UsuarioProrrogacao) Then
                    formularioValido = False
                    _inconsistencias.Add("         - O usuário da prorrogação não foi informado.")
                Else
                    If Not validadorGeral.TestarQuantidadeDeCaracteres(Me.UsuarioProrrogacao, 8) Then
                        formularioValido = False
                        _inconsistencias.Add("         - O usuário da prorrogação inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If
                End If
                Return formularioValido

            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

    End Class

End Namespace
