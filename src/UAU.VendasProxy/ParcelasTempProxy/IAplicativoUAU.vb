' Declares the callback contracts that the parcel code uses to reach the host application.
' IAplicativoUAU covers prompts, progress, alerts, error handling and permission checks, and
' RotinasGeral covers a date check and a boleto-deletion switch. IBoletoUAU covers boleto printing
' and user dialogs, and clsUAUConnection wraps an ADODB connection with transactions and a record
' of the last SQL run. Many parameters are ByRef, so implementers may replace the caller's
' variables.
Imports ADODB
Imports UAU.VendasProxy.ParcelasTempProxy

Namespace ParcelasTempProxy
    Public Interface IAplicativoUAU
        Sub FecharUAU()
        ''' <summary>
        ''' Both arguments are ByRef; when a caller passes a literal, VB substitutes a temporary, so
        ''' only variable arguments see changes made by the implementer.
        ''' </summary>
        Sub SetPrompt(ByRef intTipo As Short, ByRef strTexto As String)
        Sub Porcent(ByVal dblXPos As Double)
        Sub SetarFocoTelaLog()
        Sub Alerta(strMsg As String, Optional lngIcone As Integer = 0)
        ''' <summary>
        ''' Takes the error as an untyped Object and returns a Double, with an optional ByRef
        ''' recordset slot that defaults to Nothing.
        ''' </summary>
        Function ValidaErros(ByVal intErro As Object, ByVal strOrigem As String, Optional ByRef rsTab As Object = Nothing) As Double
        Property MensPerm() As String
        Function ValidaPerm(ByVal intPermissao As Short, ByVal intOperacaoUsuario As Short, ByVal strObra As String, ByVal strPrg As String, Optional strEmpVenda As String = Nothing) As Short

    End Interface

    Public Interface RotinasGeral
        ''' <summary>
        ''' Returns only a Boolean about the given date; when omitted, the optional arguments become
        ''' 0, 0, Nothing and False.
        ''' </summary>
        Function DataUtil(ByVal lngDt As Integer, Optional ByVal bytTipo As Byte = 0, Optional ByVal intCodEmp As Short = 0, Optional ByVal strCodObr As String = Nothing, Optional ByVal blnSabUtil As Boolean = False) As Boolean
        Property gExcluirBoletosExistentes As Boolean
    End Interface

    Public Interface IBoletoUAU

        Sub ImprimeBloquetos(ByVal EnuFormulario As FormularioBoleto, ByVal VetParametros As XArray, ByVal vetDadosClientes As XArray, ByVal lngPosVetCliente As Integer, ByVal strVencimento As String, ByVal dblValorDoc As Double, ByVal strNumDocumento As String, ByVal VetInst As XArray)

        Sub MostraFormEvento(ByVal strEvento As String, Optional ByVal strFonte As String = Nothing, Optional ByVal blnLocked As Boolean = False)

        Function ImpressaoBoletoBancario(ByVal VetEmpBcoConta As XArray, ByVal bytBoletoCarne As Byte,
                            ByVal blnBolSacadoDet As Boolean, ByVal blnImpressoraLaser As Boolean, ByVal blnCarneTresVias As Boolean, ByVal blnEnviaEmail As Boolean) As Boolean

        Function MyInput(ByRef strMsg As String, ByRef strTitulo As String, ByRef intTipo As Short, Optional ByRef blnValidarNumero As Boolean = False, Optional ByRef bytCons As Byte = 0, Optional ByRef strSegRetorno As String = Nothing, Optional intColRetorno As Short = 1, Optional strValorPadrao As String = "", Optional ByRef blnvisualizaCmdOk As Boolean = False, Optional ByVal MaxLenTextBox As Short = 0) As String

        Function Confirma(ByVal strMsg As String, Optional ByVal lngBotaoDef As Integer = 0, Optional ByRef blnButonCancel As Boolean = False) As Short
    End Interface

#Region "ADODB"

    Public Interface clsUAUConnection
        ReadOnly Property Errors As ADODB.Errors
        ReadOnly Property State As ADODB.ObjectStateEnum
        Property CommandTimeout As Integer
        Property ConnectionTimeout As Integer
        ReadOnly Property UltimoSqlExecutado As String
        ReadOnly Property DataUltimaExecucao As Date
        ''' <summary>
        ''' Takes the ADODB connection ByRef, so the implementer can replace the caller's reference.
        ''' </summary>
        Sub SetConexaoBD(ByRef Conexao As ADODB.Connection)
        Sub FecharConexao()
        Sub BeginTrans()
        Sub CommitTrans()
        Sub RollbackTrans()
        Function ConexaoBD() As ADODB.Connection
        ''' <summary>
        ''' RecordsAffected is a ByRef Object so that the count can be written back; Options
        ''' defaults to adCmdUnspecified, which leaves ADO to work out the command type.
        ''' </summary>
        Function Execute(ByVal SqlCommand As String, Optional ByRef RecordsAffected As Object = Nothing, Optional ByVal Options As ADODB.CommandTypeEnum = ADODB.CommandTypeEnum.adCmdUnspecified) As ADODB.Recordset
        Function EmTrasacao() As Boolean
    End Interface

#End Region
End Namespace
