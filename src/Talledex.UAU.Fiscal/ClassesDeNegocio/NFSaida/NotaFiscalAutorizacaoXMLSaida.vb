' Handles the authorization XML records of an outgoing invoice, which are keyed by company and
' invoice number. Consultar loads the records matching both values through the Where/Query filter,
' and ExcluirTodos deletes every record matching both. Salvar copies this instance's fields into a
' new info object and inserts it.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Namespace ClassesDeNegocio.NFSaida
    Public Class NotaFiscalAutorizacaoXMLSaida
        Inherits NotaFiscalAutorizacaoXMLInfo

#Region "Seleção"

        ''' <summary>
        ''' Retorna o Xml de autorização de uma nota fiscal
        ''' </summary>
        ''' <param name="CodigoEmpresa">Empresa da Nota</param>
        ''' <param name="NumeroNF">Número da Nota fiscal</param>
        Public Function Consultar(CodigoEmpresa As Integer, NumeroNF As Integer) As NotaFiscalAutorizacaoXML
            Dim info As NotaFiscalAutorizacaoXML = New NotaFiscalAutorizacaoXML

            info.Where.EmpresaNF_nfax.Value = CodigoEmpresa
            info.Where.NumNF_nfax.Value = NumeroNF
            ' "AND" joins the two Where conditions, so only rows matching both company and invoice
            ' number are loaded.
            info.Query.Load("AND")

            Return info
        End Function

#End Region

#Region "Exclusão"

        ''' <summary>
        ''' Both conditions use the Igual operand joined by AND, so all authorization records of
        ''' that invoice are removed at once. The company is taken as Short here, while Consultar
        ''' takes Integer.
        ''' </summary>
        Public Sub ExcluirTodos(codigoEmpresa As Short, numNF As Integer)
            Try

                Dim NotaFiscalAutorizacaoXML As NotaFiscalAutorizacaoXML = New NotaFiscalAutorizacaoXML()

                NotaFiscalAutorizacaoXML.Where.EmpresaNF_nfax.Operator = WhereParameter.Operand.Igual
                NotaFiscalAutorizacaoXML.Where.EmpresaNF_nfax.Value = codigoEmpresa
                NotaFiscalAutorizacaoXML.Where.NumNF_nfax.Operator = WhereParameter.Operand.Igual
                NotaFiscalAutorizacaoXML.Where.NumNF_nfax.Value = numNF

                NotaFiscalAutorizacaoXML.Query.DeleteFromQuery("AND")
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

#End Region

#Region "Salvar"

        ''' <summary>
        ''' Always inserts a new row built by PreencherInfo; it does not look for or update an
        ''' existing record.
        ''' </summary>
        Public Sub Salvar()
            Dim NotaFiscalAutorizacaoXML As New NotaFiscalAutorizacaoXML
            Dim NotaFiscalAutorizacaoXMLInfo As New NotaFiscalAutorizacaoXMLInfo

            Try
                NotaFiscalAutorizacaoXMLInfo = PreencherInfo()
                NotaFiscalAutorizacaoXML.Insert(NotaFiscalAutorizacaoXMLInfo)

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Copies the five fields directly, with no null or empty handling, unlike the item class's
        ''' PreencherInfo.
        ''' </summary>
        Private Function PreencherInfo() As NotaFiscalAutorizacaoXMLInfo
            Dim info As New NotaFiscalAutorizacaoXMLInfo

            Try
                info.EmpresaNF_nfax = Me.EmpresaNF_nfax
                info.NumNF_nfax = Me.NumNF_nfax
                info.CodPes_nfax = Me.CodPes_nfax
                info.UsrCad_nfax = Me.UsrCad_nfax
                info.DataCad_nfax = Me.DataCad_nfax

                Return info
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

    End Class
End Namespace
