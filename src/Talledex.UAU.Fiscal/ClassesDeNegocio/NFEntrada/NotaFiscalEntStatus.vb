' Keeps a status record for an incoming invoice, keyed by company and invoice number, and persists
' it through the NotasFiscaisEntStatus repository. Salvar copies the current fields into a new
' info object stamped with the current time and inserts it. Excluir deletes rows matching both
' keys, and Consultar loads the rows for a given pair. SetColumnNullBase clears a base-class
' backing field by name.
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.NFEntrada
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.NotasFiscaisEntStatus

Namespace ClassesDeNegocio.NFEntrada

    Public Class NotaFiscalEntStatus
        Inherits NotasFiscaisEntStatusInfo

        Public Sub Salvar()
            Dim repStatus As New NotasFiscaisEntStatus
            Dim infoStatus As New NotasFiscaisEntStatusInfo

            Try
                ' PreencherInfo sets DataAlt_nfes to Now, so the stored timestamp is the moment of
                ' saving rather than any value already on this object.
                infoStatus = Me.PreencherInfo
                repStatus.Insert(infoStatus)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub Excluir()
            Try
                Dim repNFStatus As New NotasFiscaisEntStatus()
                repNFStatus.Where.Empresa_nfes.Operator = DAL.WhereParameter.Operand.Equal
                repNFStatus.Where.Empresa_nfes.Value = Me.Empresa_nfes
                repNFStatus.Where.NumNfe_nfes.Operator = DAL.WhereParameter.Operand.Equal
                repNFStatus.Where.NumNfe_nfes.Value = Me.NumNfe_nfes
                repNFStatus.Query.DeleteFromQuery("AND")
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Public Function Consultar(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer) As NotasFiscaisEntStatus
            Try
                Dim repNFStatus As New NotasFiscaisEntStatus()
                repNFStatus.Where.Empresa_nfes.Value = CodigoEmpresa
                repNFStatus.Where.NumNfe_nfes.Value = NumeroNF
                ' Sorting on DataAlt_nfes descending puts the most recently changed status first
                ' in the returned repository.
                repNFStatus.Query.AddOrderBy("DataAlt_nfes", DAL.WhereParameter.Dir.DESC)
                repNFStatus.Query.Load("AND")

                Return repNFStatus
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Private Function PreencherInfo() As NotasFiscaisEntStatusInfo
            Dim infoNFEStatus As New NotasFiscaisEntStatusInfo

            Try
                infoNFEStatus.Empresa_nfes = Me.Empresa_nfes
                infoNFEStatus.NumNfe_nfes = Me.NumNfe_nfes
                infoNFEStatus.Status_nfes = Me.Status_nfes
                infoNFEStatus.UsrAlt_nfes = Me.UsrAlt_nfes
                infoNFEStatus.DataAlt_nfes = Now()
                Return infoNFEStatus
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Sub SetColumnNullBase(ByVal columnName As String)
            ' Only the private instance field on the immediate base type, named with a leading
            ' underscore, is found, so columnName must match that backing field exactly; for an
            ' unknown name field is Nothing and the next line raises a NullReferenceException.
            Dim field As System.Reflection.FieldInfo = Me.GetType().BaseType.GetField("_" & columnName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            ' Int64 fields receive 0, the default of Long; any other field gets Nothing.
            If field.FieldType.Name = "Int64" Then
                field.SetValue(Me, CType(Nothing, Long))
            Else
                field.SetValue(Me, Nothing)
            End If
        End Sub

    End Class

End Namespace
