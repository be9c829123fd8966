' Part of GerProcessoPagamento holding two row-existence checks, a rule that rejects additions or
' discounts for certain process document types, and small data holders for payment processes and
' their installments. ExisteParcelaProc and VerificaVincProcVend each build a SQL text by string
' concatenation, run it through a new DAL.SqlClientEntity and answer True when the recordset has
' at least one row. They share no state between calls. ValidaTipoProcessoParaAcrescDesc loads the
' process through ConsultarDadosProcPorChave and turns its document type into a message.
' ParcelaDVQ is exposed to COM and is filled in one call by PreencheParcela.
Imports System.Text
Imports UAU.Dal.Contracts.Common
Imports UAU.Dal.Interfaces
Imports UAU.GestaoArmazenamentos.Interfaces
Imports UAU.Repositorio.Utils.Dados
Imports UAU.TeldeLin.Interfaces
Imports UAU.Utils.Excel

Partial Public Class GerProcessoPagamento
    Implements IDisposable


    ''' <summary>
    ''' Returns True when at least one Parc_Proc row matches all four key values, and False
    ''' otherwise. The integer keys are concatenated straight into the SQL, and Obra_Proc has each
    ''' single quote doubled, so O'1 is sent as 'O''1'.
    ''' </summary>
    Public Function ExisteParcelaProc(ByVal Empresa_proc As Integer, ByVal Obra_Proc As String, ByVal Num_Proc As Integer, ByVal NumParc_Proc As Integer) As Boolean

        Dim ParcelaProc As New Repositorio.Parc_Proc
        Dim sbCmdSql As New System.Text.StringBuilder
        Dim dal As New DAL.SqlClientEntity
        Dim rs As New UAUADODB.Recordset

        ' The Try sits inside the With block, so the Return statements leave the method from
        ' within both the block and the Try.
        With sbCmdSql
            .AppendLine("SELECT *")
            .AppendLine(" FROM Parc_Proc ")
            .AppendLine("WHERE Empresa_proc  = " & Empresa_proc)
            .AppendLine(" AND Obra_Proc = '" & Replace(Obra_Proc, "'", "''"))
            .AppendLine("' AND Num_Proc = " & Num_Proc)
            .AppendLine(" AND NumParc_Proc = " & NumParc_Proc)

            Try
                ' Nothing is passed as the parameter argument and adCmdText as the command type,
                ' so the built string runs as plain SQL text with no bound parameters.
                rs = dal.LoadSqlRecordset(sbCmdSql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

                ' Only the existence of a row is used. SELECT * returns every column, but none of
                ' them is read.
                If (rs.EOF = False) Then
                    Return True
                End If
                Return False
            Catch ex As Exception
                ' A bare Throw rethrows the original exception with its stack intact, so the
                ' Try/Catch changes nothing about error flow.
                Throw
            End Try

        End With


    End Function

    ''' <summary>
    ''' Retorna Mensagem para abilitar o Acresc/Desc
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="proc"></param>
    ''' <returns></returns>
    Public Function ValidaTipoProcessoParaAcrescDesc(ByVal empresa As Integer, ByVal obra As String, ByVal proc As Integer) As String

        Dim DadosProc As New Repositorio.Dados_Proc

        ' The instance created on the previous line is replaced by whatever
        ' ConsultarDadosProcPorChave returns for the empresa/obra/proc key.
        DadosProc = Me.ConsultarDadosProcPorChave(empresa, obra, proc)

        ' An empty string means the operation is allowed, and any non-empty string is the message
        ' to show. For example, TipoDoc_Proc 20 returns the commission-advance message, while 1
        ' falls to Case Else and returns "". Types 13, 20, 24 and 25 are the only ones rejected.
        Select Case DadosProc.TipoDoc_Proc
            Case 13
                Return "Operação inválida para processos de tipo 13 - Adiantamento de Caixa de Obra."
            Case 20
                Return "Operação inválida para processos de tipo 20 - Adiantamento de Comissão."
            Case 24
                Return "Operação inválida para processos de tipo 24 - Devolução do sinal pago na proposta."
            Case 25
                Return "Operação inválida para processos de tipo 25 - Devolução de receita."
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Verifica se o processo tem parcela vinculado uma venda.
    ''' </summary>
    ''' <param name="empresa">Empresa do processo</param>
    ''' <param name="obra">Obra do processo</param>
    ''' <param name="proc">Número do processo</param>
    ''' <returns>Caso possua vinculo com a venda retorna verdadeiro, caso contrário retorna falso</returns>
    Public Function VerificaVincProcVend(ByVal empresa As Integer, ByVal obra As String, ByVal proc As Integer) As Boolean

        ' Returns True when VincProcVend has any row for this process key. The query runs in the
        ' same way as ExisteParcelaProc.
        Dim sbCmdSql As New System.Text.StringBuilder
        Dim dal As New DAL.SqlClientEntity
        Dim rs As New UAUADODB.Recordset

        With sbCmdSql
            ' Three columns are selected, but the method only tests whether a row came back.
            .AppendLine("SELECT Venda_Vpv, ObraVen_Vpv, Empresa_Vpv")
            .AppendLine(" FROM VincProcVend")
            .AppendLine(" WHERE Proc_Vpv = " & proc)
            ' The work code has single quotes doubled before being placed inside the quoted
            ' literal.
            .AppendLine("  AND ObraProc_Vpv = '" & Replace(obra, "'", "''") & "'")
            .AppendLine("  AND EmpresaProc_Vpv = " & empresa)

            Try
                rs = dal.LoadSqlRecordset(sbCmdSql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

                ' EOF being False on the fresh recordset means the query returned at least one
                ' row.
                If (rs.EOF = False) Then
                    Return True
                End If
                Return False
            Catch ex As Exception
                Throw
            End Try

        End With

    End Function

    ''' <summary>
    ''' Pairs a main process number and a discount type with a distributed amount and an original
    ''' amount. It holds values only and has no validation or logic.
    ''' </summary>
    Private Class DescontoVinculadoProcMedicao

        Private _processoPrincipal As Integer
        ''' <summary>
        ''' Typed with the EnTipoDesconto enum, so only that enum's values can be assigned without a
        ''' conversion.
        ''' </summary>
        Private _tipoDesconto As EnTipoDesconto
        Private _valorDistribuido As Double
        Private _valorOriginal As Double

        Public Property processoPrincipal() As Integer
            Get
                Return _processoPrincipal
            End Get
            Set(ByVal value As Integer)
                _processoPrincipal = value
            End Set
        End Property

        Public Property tipoDesconto() As EnTipoDesconto
            Get
                Return _tipoDesconto
            End Get
            Set(ByVal value As EnTipoDesconto)
                _tipoDesconto = value
            End Set
        End Property

        Public Property valorDistribuido() As Double
            Get
                Return _valorDistribuido
            End Get
            Set(ByVal value As Double)
                _valorDistribuido = value
            End Set
        End Property

        Public Property valorOriginal() As Double
            Get
                Return _valorOriginal
            End Get
            Set(ByVal value As Double)
                _valorOriginal = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A Structure is a value type, so assigning it or reading it out of a collection yields a
    ''' copy. Changing that copy leaves the stored element unchanged.
    ''' </summary>
    Private Structure ProcessoGerado

        ''' <summary>
        ''' Unlike the Integer company codes used elsewhere in this class, this is a Short.
        ''' Converting a company code above 32767 into it fails with an overflow.
        ''' </summary>
        Private _empresa As Short
        Private _obra As String
        Private _processo As Integer
        Private _valor As Double

        Public Property empresa() As Short
            Get
                Return _empresa
            End Get
            Set(ByVal value As Short)
                _empresa = value
            End Set
        End Property

        Public Property obra() As String
            Get
                Return _obra
            End Get
            Set(ByVal value As String)
                _obra = value
            End Set
        End Property

        Public Property processo() As Integer
            Get
                Return _processo
            End Get
            Set(ByVal value As Integer)
                _processo = value
            End Set
        End Property

        Public Property valor() As Double
            Get
                Return _valor
            End Get
            Set(ByVal value As Double)
                _valor = value
            End Set
        End Property

    End Structure

    ''' <summary>
    ''' ComClass makes the class and its public members callable from COM clients. This needs the
    ''' implicit public parameterless constructor the class already has.
    ''' </summary>
    <ComClass()>
    Public Class ParcelaDVQ
        Implements IDisposable

        Private _numero_processo As Integer
        Private _numero_parcela As Integer
        Private _codigo_empresa As Integer
        Private _nome_empresa As String
        Private _codigo_obra As String
        Private _valor_total As Double
        Private _status_d As String
        Private _status_q As String
        Private _status_v As String
        ''' <summary>
        ''' The three usuarioStatus fields are never assigned by PreencheParcela. They keep Nothing
        ''' unless set through their properties.
        ''' </summary>
        Private _usuarioStatus_d As String
        Private _usuarioStatus_q As String
        Private _usuarioStatus_v As String
        Private _codigo_departamento As String
        ''' <summary>
        ''' Filled from the statusParcela argument of PreencheParcela, despite the name.
        ''' </summary>
        Private _status_processo As Integer
        Private _tipo_DocProcesso As Integer
        ''' <summary>
        ''' Integer storage for a Boolean input. PreencheParcela stores CInt(True) = -1 or
        ''' CInt(False) = 0 here, never 1.
        ''' </summary>
        Private _adiantamento_parcela As Integer
        Private _valor_parcela As Double
        Private _processoTransporte_parcela As Boolean

        Public Property numero_processo() As Integer
            Get
                Return _numero_processo
            End Get
            Set(ByVal value As Integer)
                _numero_processo = value
            End Set
        End Property

        Public Property numero_parcela() As Integer
            Get
                Return _numero_parcela
            End Get
            Set(ByVal value As Integer)
                _numero_parcela = value
            End Set
        End Property

        Public Property codigo_empresa() As Integer
            Get
                Return _codigo_empresa
            End Get
            Set(ByVal value As Integer)
                _codigo_empresa = value
            End Set
        End Property

        Public Property nome_empresa() As String
            Get
                Return _nome_empresa
            End Get
            Set(ByVal value As String)
                _nome_empresa = value
            End Set
        End Property

        Public Property codigo_obra() As String
            Get
                Return _codigo_obra
            End Get
            Set(ByVal value As String)
                _codigo_obra = value
            End Set
        End Property

        Public Property valor_total() As Double
            Get
                Return _valor_total
            End Get
            Set(ByVal value As Double)
                _valor_total = value
            End Set
        End Property

        Public Property status_d() As String
            Get
                Return _status_d
            End Get
            Set(ByVal value As String)
                _status_d = value
            End Set
        End Property

        Public Property status_q() As String
            Get
                Return _status_q
            End Get
            Set(ByVal value As String)
                _status_q = value
            End Set
        End Property

        Public Property status_v() As String
            Get
                Return _status_v
            End Get
            Set(ByVal value As String)
                _status_v = value
            End Set
        End Property

        Public Property usuarioStatus_d() As String
            Get
                Return _usuarioStatus_d
            End Get
            Set(ByVal value As String)
                _usuarioStatus_d = value
            End Set
        End Property

        Public Property usuarioStatus_q() As String
            Get
                Return _usuarioStatus_q
            End Get
            Set(ByVal value As String)
                _usuarioStatus_q = value
            End Set
        End Property

        Public Property usuarioStatus_v() As String
            Get
                Return _usuarioStatus_v
            End Get
            Set(ByVal value As String)
                _usuarioStatus_v = value
            End Set
        End Property

        Public Property codigo_departamento() As String
            Get
                Return _codigo_departamento
            End Get
            Set(ByVal value As String)
                _codigo_departamento = value
            End Set
        End Property

        ''' <summary>
        ''' Callers reading this get the installment status passed to PreencheParcela.
        ''' </summary>
        Public Property status_processo As Integer
            Get
                Return Me._status_processo
            End Get
            Set(ByVal value As Integer)
                Me._status_processo = value
            End Set
        End Property

        Public Property tipo_DocProcesso As Integer
            Get
                Return Me._tipo_DocProcesso
            End Get
            Set(ByVal value As Integer)
                Me._tipo_DocProcesso = value
            End Set
        End Property

        Public Property adiantamento_parcela As Integer
            Get
                Return Me._adiantamento_parcela
            End Get
            Set(ByVal value As Integer)
                Me._adiantamento_parcela = value
            End Set
        End Property

        Public Property valor_parcela As Double
            Get
                Return Me._valor_parcela
            End Get
            Set(ByVal value As Double)
                Me._valor_parcela = value
            End Set
        End Property

        Public Property processoTransporte_parcela As Boolean
            Get
                Return Me._processoTransporte_parcela
            End Get
            Set(ByVal value As Boolean)
                Me._processoTransporte_parcela = value
            End Set
        End Property
        ''' <summary>
        ''' Copies thirteen values into the properties in one call. nome_empresa, valor_total and
        ''' the three usuarioStatus properties are left as they were, which is Nothing or 0 on a new
        ''' instance. parcelaProcTransporte defaults to False when omitted.
        ''' </summary>
        Public Sub PreencheParcela(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroProcesso As Integer, ByVal numeroParcela As Integer, ByVal statusParcela As Integer, ByVal tipoDocProcesso As Integer, ByVal adiantamentoParcela As Boolean, ByVal statusD As String, ByVal statusV As String, ByVal statusQ As String, ByVal valorParcela As Double, ByVal codigoDepartamento As String, Optional parcelaProcTransporte As Boolean = False)
            ' The Catch only rethrows. If an assignment failed, the properties set before it would
            ' keep their new values.
            Try
                Me.codigo_empresa = codigoEmpresa
                Me.codigo_obra = codigoObra
                Me.numero_processo = numeroProcesso
                Me.numero_parcela = numeroParcela
                Me.tipo_DocProcesso = tipoDocProcesso
                ' Visual Basic converts True to -1, so an advance installment is stored as -1 and
                ' a regular one as 0.
                Me.adiantamento_parcela = CInt(adiantamentoParcela)
                Me.status_processo = statusParcela
                Me.status_d = statusD
                Me.status_v = statusV
                Me.status_q = statusQ
                Me.processoTransporte_parcela = parcelaProcTransporte
                Me.valor_parcela = valorParcela
                Me.codigo_departamento = codigoDepartamento
            Catch ex As Exception
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Releases no resources. It only records that disposal happened, so repeated calls do
        ''' nothing further.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
            End If
            Me.disposedValue = True
        End Sub

#Region " IDisposable Support "
        ''' <summary>
        ''' Starts False and becomes True on the first Dispose call.
        ''' </summary>
        Private disposedValue As Boolean    ' To detect redundant calls

        ''' <summary>
        ''' Always calls with disposing True. Since Dispose(Boolean) ignores that flag, the argument
        ''' has no effect on the outcome.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' Holds public fields describing one field by its original and normalized names, a comment,
    ''' and two flags. The Boolean fields default to False until they are set, and there is no logic
    ''' here.
    ''' </summary>
    Private Class CampoIntProcPagamento

        Public NomeOriginal As String
        Public NomeNormalizado As String
        Public Comentario As String
        Public Alterar As Boolean
        Public CampoAusenteNaPlanilha As Boolean

    End Class

End Class
