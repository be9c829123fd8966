' Loads PessoaServicoFiscal rows for a person, a fiscal service code, or both, through the DAL's
' Where, Joins and Query builders. Each method sets the filter values, joins and result columns
' first and then calls Query.Load, which runs the query. The loaded object is returned to the
' caller. Exceptions are rethrown unchanged.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio.PropertiesSort
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.Fiscal.Classes

Partial Public Class GerCodigoServicos

#Region "Métodos Públicos"

    Public Function ConsultarPessoaServicoFiscal(ByVal codPessoa As Integer) As PessoaServicoFiscal

        Try
            Dim infoPesCodServ As New PessoaServicoFiscal
            With infoPesCodServ
                .Where.CodPes_psf.Operator = Operand.Equal
                .Where.CodPes_psf.Value = codPessoa
                ' The inner join on NumCsf_psf = Num_csf drops links whose service code has no
                ' CodigoServicoFiscal row.
                .Joins.Add("CodigoServicoFiscal", DAL.JoinParameter.enumJoinType.Inner)
                .Joins("CodigoServicoFiscal").NumCsf_psf.JoinColumn = "Num_csf"

                .Query.Joins("CodigoServicoFiscal").AddResultColumnFromJoinedTable("CodigoNbs_csf")

                'childjoin com tabnbs
                .Joins.Add("TabNBS", "TabNBS", JoinParameter.enumJoinType.Left, False)
                ' The join condition is built from the CodigoServicoFiscal join, not the base
                ' table: its CodigoNbs_csf is matched to Codigo_nbs. Because the join is a left
                ' join, rows with no NBS match are kept, with Descr_nbs null.
                .Joins("TabNBS").AddJoinCondition(.Joins("CodigoServicoFiscal"), CodigoServicoFiscal.Parameters.CodigoNbs_csf, Operand.Equal).JoinColumn = "Codigo_nbs"
                .Query.Joins("TabNBS").AddResultColumnFromJoinedTable("Descr_nbs")


                .Query.AddResultColumn("Descr_csf")
                .Query.AddResultColumn("NumCsf_psf")
                .Query.AddResultColumn("CodigoCsrf_csf")
                .Query.AddResultColumn("CodigoNbs_csf")
                ' "AND" combines the conditions, so here only the person filter applies.
                .Query.Load("AND")
            End With
            Return infoPesCodServ
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarPessoaServicoFiscalPorChave(ByVal codPessoa As Integer, ByVal codServFiscal As Integer) As PessoaServicoFiscal
        Try
            Dim infoPesCodServ As New PessoaServicoFiscal
            With infoPesCodServ
                .Where.CodPes_psf.Operator = Operand.Equal
                .Where.CodPes_psf.Value = codPessoa

                ' With both filters combined by AND, the pair of codes selects one link between
                ' that person and that service.
                .Where.NumCsf_psf.Operator = Operand.Equal
                .Where.NumCsf_psf.Value = codServFiscal

                .Joins.Add("CodigoServicoFiscal", DAL.JoinParameter.enumJoinType.Inner)
                .Joins("CodigoServicoFiscal").NumCsf_psf.JoinColumn = "Num_csf"

                .Query.AddResultColumn("Descr_csf")
                .Query.AddResultColumn("NumCsf_psf")
                .Query.Load("AND")
            End With
            Return infoPesCodServ
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' No joins or result columns are added, so this matches the service code for every person.
    ''' </summary>
    Public Function ConsultarPessoaServicoFiscalPorServicoFiscal(ByVal codServFiscal As Integer) As PessoaServicoFiscal
        Try
            Dim infoPesCodServ As New PessoaServicoFiscal
            With infoPesCodServ
                .Where.NumCsf_psf.Operator = Operand.Equal
                .Where.NumCsf_psf.Value = codServFiscal
                .Query.Load("AND")
            End With
            Return infoPesCodServ
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

    Private Enum TipoConsultaCodigoServico As Integer
        PorNum_csf = 0
        PorCodigoCsrf_csf = 1
        Status = 2
    End Enum

    Private Enum tipoImpostoNF As Integer
        ISS = 0
        IRRF = 1
        PIS = 2
        COFINS = 3
        CSLL = 4
        INSS = 5
        INSAdic = 6
    End Enum

End Class
