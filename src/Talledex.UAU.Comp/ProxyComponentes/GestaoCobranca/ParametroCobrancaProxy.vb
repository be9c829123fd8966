' Reads the bank collection settings for a given bank and company through GerParametroCobranca.
' Each row of the returned recordset is copied into a ParametroCobrancaDto, and the rows are
' returned as an array of the interface type. If there are no rows, the result is an empty array.
' ParametroCobrancaDto is a simple property holder, and this query fills only some of its
' properties.
Imports Talledex.UAU.Cobranca.Services.Interfaces.Bancario
Imports Talledex.UAU.Dal.Interfaces.Dto
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB


Namespace ProxyComponentes.GestaoCobranca

    Friend Class ParametroCobrancaProxy
        Implements Talledex.UAU.Cobranca.Services.Interfaces.Bancario.IParametroCobrancaProxy

        Public Function ConsultarParametroCobranca(codBanco As Integer, codEmpresa As Integer) As IParametroCobrancaDto() Implements Talledex.UAU.Cobranca.Services.Interfaces.Bancario.IParametroCobrancaProxy.ConsultarParametroCobranca
            Dim grpParametroCobranca As New GerParametroCobranca()

            ' The first argument is fixed at 0, and the company and bank come from the caller.
            Dim result As ParametroCobranca = grpParametroCobranca.ConsultarPadroesCobranca(0, codEmpresa, codBanco)

            Dim param As New List(Of IParametroCobrancaDto)

            ' The loop ends when DefaultView reports EOF, and the cursor moves forward through
            ' result.MoveNext at the end of each pass.
            Do While Not result.DefaultView.EOF

                Dim dto As New ParametroCobrancaDto
                With result.DefaultView
                    dto.Empresa_pcb = .Fields("Empresa").Value
                    dto.Num_pcb = .Fields("NumeroPadrao").Value
                    dto.Descr_pcb = .Fields("DescricaoPadrao").Value

                    ' The Banco column fills both BancoCbc_pcb and NumeroBanco_pcb.
                    dto.BancoCbc_pcb = .Fields("Banco").Value
                    dto.NumeroBanco_pcb = .Fields("Banco").Value
                    dto.AgenciaBanco = .Fields("Agencia_banco").Value
                    ' Only Carteira is checked for DBNull and is left as Nothing when null; the
                    ' other fields are assigned directly using late-bound conversion.
                    If Not IsDBNull(.Fields("Carteira").Value) Then
                        dto.CarteiraCbc_pcb = .Fields("Carteira").Value
                    End If
                    dto.ContaBanco_pcb = .Fields("Conta").Value
                End With

                param.Add(dto)
                result.MoveNext()
            Loop
            Return param.ToArray()
        End Function
    End Class

    ''' <summary>
    ''' TipoCobrancaCbc_pcb, UsrCad_pcb and DataCad_pcb are not set by ConsultarParametroCobranca,
    ''' so they keep their default values.
    ''' </summary>
    Public Class ParametroCobrancaDto
        Implements IParametroCobrancaDto

        Public Property Empresa_pcb As Integer Implements Talledex.UAU.Dal.Interfaces.Dto.IParametroCobrancaDto.Empresa_pcb
        Public Property Num_pcb As Integer Implements Talledex.UAU.Dal.Interfaces.Dto.IParametroCobrancaDto.Num_pcb
        Public Property Descr_pcb As String Implements Talledex.UAU.Dal.Interfaces.Dto.IParametroCobrancaDto.Descr_pcb
        Public Property NumeroBanco_pcb As Integer Implements Talledex.UAU.Dal.Interfaces.Dto.IParametroCobrancaDto.NumeroBanco_pcb
        Public Property AgenciaBanco As String Implements Talledex.UAU.Dal.Interfaces.Dto.IParametroCobrancaDto.AgenciaBanco
        Public Property ContaBanco_pcb As String Implements Talledex.UAU.Dal.Interfaces.Dto.IParametroCobrancaDto.ContaBanco_pcb
        Public Property BancoCbc_pcb As Integer Implements Talledex.UAU.Dal.Interfaces.Dto.IParametroCobrancaDto.BancoCbc_pcb
        Public Property TipoCobrancaCbc_pcb As Integer Implements Talledex.UAU.Dal.Interfaces.Dto.IParametroCobrancaDto.TipoCobrancaCbc_pcb
        Public Property CarteiraCbc_pcb As String Implements Talledex.UAU.Dal.Interfaces.Dto.IParametroCobrancaDto.CarteiraCbc_pcb
        Public Property UsrCad_pcb As String Implements Talledex.UAU.Dal.Interfaces.Dto.IParametroCobrancaDto.UsrCad_pcb
        Public Property DataCad_pcb As Date Implements Talledex.UAU.Dal.Interfaces.Dto.IParametroCobrancaDto.DataCad_pcb
    End Class

End Namespace
