' Adds IListable loading to this COM-visible record class, plus a lookup by the two-part key
' Configuracao_cfg and Item_cfg. The lookup joins parameter declarations, a SELECT over
' QuerySource and the key filter into one text command.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigGerais
    Inherits _ConfigGerais
    Implements IListable


    Public ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return Me.RowCount
        End Get
    End Property

    Private ReadOnly Property Registros As UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub
    Public Overridable Function LoadByPrimaryKeyWithNoLock(ByVal Configuracao_cfg As String, ByVal Item_cfg As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        parameters.Add(ConfigGerais.Parameters.Configuracao_cfg, Configuracao_cfg)
        parameters.Add(ConfigGerais.Parameters.Item_cfg, Item_cfg)

        ' NOLOCK reads without taking shared locks and may return uncommitted rows.
        ' wherePrimaryKey is still empty at this point, so this text ends at WHERE, and the key
        ' condition is appended only in the call below.
        Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters) & "SELECT * FROM [" + Me.QuerySource + "] WITH(NOLOCK) WHERE " + wherePrimaryKey

        wherePrimaryKey = GetWherePrimaryKey()

        Return LoadFromSql(query + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)

    End Function

End Class
