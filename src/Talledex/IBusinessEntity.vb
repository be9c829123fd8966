' Declares the contract for a business entity that loads data from a SQL source through a named
' procedure with optional parameters, exposes the result as a recordset view or DataTable, and
' maps rows onto typed items or lists.
Imports Talledex.Reflection
Imports Talledex.UAU.DAL
Public Interface IBusinessEntity

    Property QuerySource As String
    Function LoadFromSqlRepository(ByVal sp As String, Optional ByRef Parameters As System.Collections.Specialized.ListDictionary = Nothing) As Boolean
    ReadOnly Property GetTablePrimaryKeyFields() As String()

    ReadOnly Property DefaultView As Talledex.UAU.DAL.UAUrecordset

    Function GetDataTable(Optional ByVal tableName As String = "") As DataTable

    Function GetToItem(Of T)(Optional ByVal item As T = Nothing) As T
    Function GetToItem(Of T)(ByVal row As DataRow, Optional ByVal item As T = Nothing) As T
    Function GetToList(Of T)(ByVal tabela As DataTable) As List(Of T)
    Function GetToList(Of T)() As List(Of T)
    Function FillList(Of T)(ByVal dt As DataTable) As List(Of T)

End Interface
