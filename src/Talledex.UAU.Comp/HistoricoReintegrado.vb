' Collects reintegrated employees in memory and then writes them out as one internal comment for a
' closed month. Callers first call AdicionaReintegradoHistorico once per employee, then call
' GeraComentarioHistorico, which groups the stored rows by company, builds a fixed-width text
' table, saves it through GerAnexo and updates its links. The list is the only shared state. It is
' created on the first add and never cleared, so a later GeraComentarioHistorico call still
' includes every earlier row.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp.GerAnexo

<ComClass()>
Public Class HistoricoReintegrado

    ''' <summary>
    ''' One employee row. The constructor leaves FuncionariosEmpresa unset. Only the per-company
    ''' rows built in GeraComentarioHistorico fill it, and there it carries that company's
    ''' preformatted lines.
    ''' </summary>
    Private Structure Reintegrados

        Private _Empresa As Integer
        Private _DataReferencia As Date
        Private _CodigoFuncionario As Integer
        Private _NomeFuncionario As String
        Private _CodigoPessoa As Integer
        Private _FuncionariosEmpresa As String

        Public Sub New(CodigoEmpresa As Integer, MesReferencia As Date, CodigoFuncionario As Integer, Nome As String, CodigoPessoa As Integer)

            _Empresa = CodigoEmpresa
            _DataReferencia = MesReferencia
            _CodigoFuncionario = CodigoFuncionario
            _NomeFuncionario = Nome
            _CodigoPessoa = CodigoPessoa

        End Sub

        Public Property Empresa As Integer
            Get
                Return _Empresa
            End Get
            Set(value As Integer)
                _Empresa = value
            End Set
        End Property

        Public Property DataReferencia As Date
            Get
                Return _DataReferencia
            End Get
            Set(value As Date)
                _DataReferencia = value
            End Set
        End Property

        Public Property CodigoFuncionario As Integer
            Get
                Return _CodigoFuncionario
            End Get
            Set(value As Integer)
                _CodigoFuncionario = value
            End Set
        End Property

        Public Property NomeFuncionario As String
            Get
                Return _NomeFuncionario
            End Get
            Set(value As String)
                _NomeFuncionario = value
            End Set
        End Property

        Public Property CodigoPessoa As Integer
            Get
                Return _CodigoPessoa
            End Get
            Set(value As Integer)
                _CodigoPessoa = value
            End Set
        End Property

        Public Property FuncionariosEmpresa As String
            Get
                Return _FuncionariosEmpresa
            End Get
            Set(value As String)
                _FuncionariosEmpresa = value
            End Set
        End Property
    End Structure

    ''' <summary>
    ''' Stays Nothing until the first add.
    ''' </summary>
    Private _ListaReintegrados As List(Of Reintegrados)

    <ComVisible(False)>
    Private Property ListaReintegrados As List(Of Reintegrados)
        Get
            Return _ListaReintegrados
        End Get
        Set(value As List(Of Reintegrados))
            _ListaReintegrados = value
        End Set
    End Property

    Public Sub AdicionaReintegradoHistorico(CodigoEmpresa As Integer, MesReferencia As Date, CodigoFuncionario As Integer, NomeFuncionario As String, CodigoPessoa As Integer)

        Dim Funcionario As New Reintegrados(CodigoEmpresa, MesReferencia, CodigoFuncionario, NomeFuncionario, CodigoPessoa)

        ' Lazy creation means callers need no separate setup step before adding.
        If IsNothing(ListaReintegrados) Then
            ListaReintegrados = New List(Of Reintegrados)
        End If

        ListaReintegrados.Add(Funcionario)

    End Sub

    Public Function GeraComentarioHistorico(CodigoEmpresa As Integer, Periodo As String, NumeroHistorico As Integer, Usuario As String) As Boolean

        Dim Sucesso As Boolean = False

        Try
            Dim Comentario As String = ""
            Dim anx As New GerAnexo
            Dim Empresas As List(Of Reintegrados)
            ' The key joins the company, period and history number. For example, company 5, period
            ' "P1" and number 3 give "HISTEMPRHMESFECHADO 5-P1-3". Both GerAnexo calls below use
            ' this same key.
            Dim CodigoComentario As String = "HISTEMPRHMESFECHADO " & CodigoEmpresa & "-" & Periodo & "-" & NumeroHistorico

            Comentario &= "Mês fechado para a seguinte(s) empresa(s) e funcionário(s) reintegrado(s): " & vbCrLf
            Comentario &= "************************************************************************** " & vbCrLf
            Comentario &= " Código RH | Código Pessoa | Nome " & vbCrLf

            ' GroupBy keeps companies in the order they first appear. For each company,
            ' CarregaFuncionarios rescans the whole list. CodigoEmpresa only feeds the key, so
            ' every stored company appears in the text.
            Empresas = ListaReintegrados.GroupBy(Function(x) x.Empresa).Select(Function(obj) New Reintegrados() With {.Empresa = obj.Key, .FuncionariosEmpresa = CarregaFuncionarios(obj.Key)}).ToList

            For Each Empresa In Empresas

                ' Each employee line already ends in vbCrLf, so the extra break leaves a blank
                ' line between companies.
                Comentario &= Empresa.FuncionariosEmpresa
                Comentario &= vbCrLf

            Next

            Comentario &= "************************************************************************** "

            ' The comment is stored under CodigoComentario, stamped with the current time and the
            ' given user, and is then linked by the call that follows.
            anx.InserirComentario(GerAnexo.TipoComentario.Interna, CodigoComentario, Comentario, Now, Usuario, 0, Nothing, TipoSelecaoComentario.Grupo, Nothing)
            anx.AtualizarVinculos(TipoAnexo.Comentario, CodigoComentario, 0, True)

            Sucesso = True

            Return Sucesso

        Catch ex As Exception

            ' Any exception, including calling this before any add (the list is still Nothing),
            ' returns False with no detail.
            Return Sucesso

        End Try

    End Function

    ''' <summary>
    ''' Returns one line per employee of the given company, in the order they were added, each
    ''' ending in vbCrLf.
    ''' </summary>
    Private Function CarregaFuncionarios(CodigoEmpresa As Integer) As String

        Dim Texto As String = ""
        Dim cp As String
        Dim fu As String

        For Each func In ListaReintegrados

            If func.Empresa <> CodigoEmpresa Then Continue For

            cp = func.CodigoPessoa.ToString
            fu = func.CodigoFuncionario.ToString

            ' Right-aligns the codes to the header column widths of 10 and 13. For example, code
            ' 42 becomes eight spaces followed by "42". A longer code is left as is, which shifts
            ' that row's columns.
            fu = IIf(fu.Length >= 10, fu, fu.PadLeft(10, " "))
            cp = IIf(cp.Length >= 13, cp, cp.PadLeft(13, " "))

            Texto &= fu & " | " & cp & " | " & func.NomeFuncionario & vbCrLf

        Next

        Return Texto

    End Function
End Class
