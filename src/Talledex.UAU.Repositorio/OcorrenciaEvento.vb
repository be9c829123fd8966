' Adds numbering to the inherited _OcorrenciaEvento repository: NumOcorrencia_ocEvt counts up
' separately for each pair of company code and event code. Insert fills the number only when it is
' null or zero, using RetornaProximoID, then passes the record to the base insert. The class also
' implements IListable, exposing RowCount as the count and DefaultView as the recordset.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class OcorrenciaEvento
  Inherits _OcorrenciaEvento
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

  Public Function RetornaProximoID(ByVal codigoEmpresa As Integer, ByVal codigoEvento As Integer) As Long
    Dim proximoId As Long
    Try
      ' Numbers are scoped by both codes: with company 1 and event 7 holding numbers 1 to 3 the
      ' result is 4, and a pair with no rows yields 1 through COALESCE.
      Dim strSql As Object = String.Format("SELECT COALESCE(MAX(NumOcorrencia_ocEvt), 0) + 1 AS ProximoCodigo FROM OcorrenciaEvento WHERE CodEmp_ocEvt = {0} AND CodEvento_ocEvt = {1}", codigoEmpresa, codigoEvento)
      proximoId = LoadSqlRecordset(DirectCast(strSql, String)).Fields("ProximoCodigo").Value
    Catch ex As System.Exception
      Throw
    End Try
    Return proximoId
  End Function

  Public Overloads Sub Insert(ByVal objOcorrenciaEventoInfo As OcorrenciaEventoInfo)
    Try
      With objOcorrenciaEventoInfo
        ' Numbering must come first, since the base insert receives the record as completed here;
        ' a caller-supplied nonzero number is kept.
        If .IsColumnNull("NumOcorrencia_ocEvt") OrElse .NumOcorrencia_ocEvt = 0 Then
          .NumOcorrencia_ocEvt = RetornaProximoID(.CodEmp_ocEvt, .CodEvento_ocEvt)
        End If
      End With
      MyBase.Insert(objOcorrenciaEventoInfo)
    Catch ex As Exception
      Throw
    End Try
  End Sub

End Class
