' Supplies the SQL-client form of BusinessEntity. Factory overrides give the base class fresh
' UAUADODB connection, command, parameter and adapter objects. Two overrides turn raw SQL, or a
' stored-procedure name, plus parameters into a UAUADODB.Command that has not been run. LoadSql
' and Recordset are thin public wrappers over the base class's LoadFromSql and DefaultView.
Imports System.Data.SqlClient

Namespace UAU.DAL
Public Class SqlClientEntity
    Inherits BusinessEntity

#Region "Virtual Method Implementations"

    Friend Overrides Function ConvertIDbDataAdapter(ByVal dataAdapter As UAUDataAdapter) As UAUDataAdapter
        Return dataAdapter
    End Function

    Friend Overrides Function CreateDynamicQuery(ByVal entity As BusinessEntity) As DynamicQuery
        Return New Talledex.UAU.DAL.SqlClientDynamicQuery(entity)
    End Function

    Friend Overrides Function CreateIDataParameter() As UAUADODB.Parameter
        Return New UAUADODB.Parameter
    End Function

    ''' <summary>
    ''' Only Name and Value are set; type, size and direction keep the parameter's defaults.
    ''' </summary>
    Friend Overrides Function CreateIDataParameter(ByVal name As String, ByVal value As Object) As UAUADODB.Parameter
        'Create the parameter with Name and Value
        Dim param As New UAUADODB.ParameterClass
        param.Name = name
        param.Value = value
        Return param
    End Function

    Friend Overrides Function CreateIDbCommand() As UAUADODB.Command
        Return New UAUADODB.Command
    End Function

    Friend Overrides Function CreateIDbConnection() As UAUADODB.Connection
        Return New UAUADODB.Connection
    End Function

    Friend Overrides Function CreateIDbDataAdapter() As UAUDataAdapter
        Return New UAUDataAdapter()
    End Function

#End Region

#Region "Load From Sql Implementations"

    ''' <summary>Loads the rows of sql; Recordset then holds them.</summary>
    Public Function LoadSql(ByVal sql As String) As Boolean
        Return LoadFromSql(sql)
    End Function

    Public ReadOnly Property Recordset() As UAUADODB.Recordset
        Get
            Return DefaultView
        End Get
    End Property

    ''' <summary>
    ''' Builds the command for the SQL.
    ''' </summary>
    Protected Overrides Function _LoadFromRawSql(ByVal rawSql As String, ByVal ParamArray parameters() As Object) As UAUADODB.Command

        ' Declarations build up here and go in front of rawSql, so the query body can use each
        ' parameter by its name; e.g. one adVarWChar parameter @p gives "DECLARE @p as
        ' nvarchar(max);set @p=CAST(? AS NVARCHAR(MAX));" and then rawSql, while no parameters
        ' leaves just rawSql.
        Dim ParamDeclaratedSql As String = ""
        Dim tmpComm As UAUADODB.Command = New UAUADODB.Command
        'AppendParameters
        For Each param In parameters
            If param.Type <> UAUADODB.DataTypeEnum.adVarWChar Then
                ParamDeclaratedSql &= UAUADODBUtil.CriaDeclaracaoSqlParameter(param) & ";"
            Else
                ' Each adVarWChar parameter is declared as NVARCHAR(MAX) and filled from a positional ?
                ' marker, so the whole Unicode value is kept.
                ParamDeclaratedSql &= String.Format("DECLARE {0} as nvarchar(max);set {0}=CAST(? AS NVARCHAR(MAX));", param.Name)
            End If
            ' The ? markers bind by position, so parameters are appended in the same order as
            ' their declarations in the prefix.
            tmpComm.Parameters.Append(param)
        Next
        tmpComm.CommandText = ParamDeclaratedSql & rawSql
        Return tmpComm
    End Function

    ''' <summary>
    ''' Builds the command for the Stored Procedure.
    ''' </summary>
    Protected Overrides Function _LoadFromRawProcedure(ByVal storeProcName As String, ByVal commandType As UAUADODB.CommandTypeEnum, ByVal ParamArray parameters() As Object) As UAUADODB.Command

        Dim tmpCommand As UAUADODB.Command = New UAUADODB.Command
        tmpCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdStoredProc

        For Each param In parameters
            ' Each parameter is copied into a new input parameter made by this command, keeping
            ' its Name, Type, Size and Value.
            tmpCommand.Parameters.Append(tmpCommand.CreateParameter(param.Name, param.Type, UAUADODB.ParameterDirectionEnum.adParamInput, param.Size, param.Value))
        Next

        'Name of the Stored Procedure
        tmpCommand.CommandText = storeProcName
        Return tmpCommand

    End Function

#End Region

End Class

'Namespace
End Namespace
