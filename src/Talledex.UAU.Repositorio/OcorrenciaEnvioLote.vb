' Adds numbering to the inherited _OcorrenciaEnvioLote repository: each new row gets the next
' NumOcorrencia_ocEvLt within its NumRecLot_ocEvLt batch. Insert fills that number before
' delegating to the base insert, so it always lands on a row with a value. Two lookups compute the
' number the same way: the public one formats the batch into the SQL text, and the private one,
' used by Insert, binds it as a parameter. The class also implements IListable over RowCount and
' DefaultView.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class OcorrenciaEnvioLote
  Inherits _OcorrenciaEnvioLote
  Implements IListable

    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
      Get
        Return RowCount
      End Get
    End Property

  Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
    Get
      Return DefaultView
    End Get
  End Property

  Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
    LoadFromSql(query, Nothing, CommandTypeEnum.adCmdText)
  End Sub

  ''' <summary>
  ''' Public parameterless constructor, which COM needs to create instances.
  ''' </summary>
  Public Sub New()

  End Sub

  Public Function RetornaProximoID(ByVal numLote As Integer) As Long
    Dim proximoId As Long
    Try

      ' COALESCE gives 0 for a batch with no rows, so the first number is 1; with existing numbers
      ' 1, 2 and 5 the result is 6, so gaps are not refilled.
      Dim strSql As Object = String.Format("SELECT COALESCE(MAX(NumOcorrencia_ocEvLt), 0) + 1 AS ProximoCodigo FROM OcorrenciaEnvioLote WHERE NumRecLot_ocEvLt = {0} ", numLote)

      ' The query always returns exactly one row because of the aggregate, so Fields can be read
      ' without a row check.
      proximoId = LoadSqlRecordset(DirectCast(strSql, String)).Fields("ProximoCodigo").Value

    Catch ex As System.Exception
      Throw
    End Try
    Return proximoId
  End Function

  Private Function RetornaProximoIDLote(ByVal numLote As Long) As Long
    Dim parametros As New ListDictionary()
    ' The value binds to the ? placeholder below, keyed by the generated parameter for the batch
    ' column.
    parametros.Add(_OcorrenciaEnvioLote.Parameters.NumRecLot_ocEvLt, numLote)
    Dim strSql As String = "SELECT COALESCE(MAX(NumOcorrencia_ocEvLt), 0) + 1 AS ProximoCodigo FROM OcorrenciaEnvioLote WHERE NumRecLot_ocEvLt = ? "
    Return LoadSqlRecordset(strSql, parametros).Fields("ProximoCodigo").Value
  End Function

  Public Overloads Sub Insert(ByVal objOcorrenciaEnvioLoteInfo As OcorrenciaEnvioLoteInfo)
    Try
        With objOcorrenciaEnvioLoteInfo
          ' Only a null or zero number is replaced; a nonzero number supplied by the caller goes
          ' to the database unchanged.
          If .IsColumnNull("NumOcorrencia_ocEvLt") OrElse .NumOcorrencia_ocEvLt = 0 Then
            .NumOcorrencia_ocEvLt = RetornaProximoIDLote(.NumRecLot_ocEvLt)
          End If
        End With
        ' MyBase reaches the inherited Insert, so this overload does not call itself.
        MyBase.Insert(objOcorrenciaEnvioLoteInfo)
    Catch ex As Exception
      Throw
    End Try
  End Sub

  Public Sub loadDefaultView(ByVal sql As String)

    Try
      LoadFromSql(sql)

    Catch ex As Exception
      Throw
    End Try

  End Sub

End Class
