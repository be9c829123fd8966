' Supplies the ObraWorkflow column names as strings in two forms. ColumnNames holds them as
' constants for .NET callers, and ObraWorkflowColumnNames re-exposes each constant as a read-only
' instance property so COM clients, which cannot read constants, can get the same text.
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Imports UAUADODB


Partial Public MustInherit Class _ObraWorkflow 
    Inherits SqlClientEntity
#Region "ColumnNames COM Class"
''' <summary>
''' Each property reads through ObraWorkflow.ColumnNames, so a renamed column has to change only in
''' the constants below. The other part of this class hands out an instance of this class from
''' ColumnNamesCOM.
''' </summary>
<Microsoft.VisualBasic.ComClass()> Public Class ObraWorkflowColumnNames 
 
        Public ReadOnly Property NumVcwf_owf() As String
  Get
      Return ObraWorkflow.ColumnNames.NumVcwf_owf
  End Get
    End Property 
    
    Public ReadOnly Property NumWorkflow_owf() As String
  Get
      Return ObraWorkflow.ColumnNames.NumWorkflow_owf
  End Get
    End Property 
    
    Public ReadOnly Property Empresa_owf() As String
  Get
      Return ObraWorkflow.ColumnNames.Empresa_owf
  End Get
    End Property 
    
    Public ReadOnly Property Obra_owf() As String
  Get
      Return ObraWorkflow.ColumnNames.Obra_owf
  End Get
    End Property 
    
    Public ReadOnly Property DataCad_owf() As String
  Get
      Return ObraWorkflow.ColumnNames.DataCad_owf
  End Get
    End Property 
    
    Public ReadOnly Property UsrCad_owf() As String
  Get
      Return ObraWorkflow.ColumnNames.UsrCad_owf
  End Get
    End Property 
   
End Class 
#End Region	

#Region "ColumnNames Property"
    ''' <summary>
    ''' Each constant's value equals its own name and the literal column names used in the entity's
    ''' accessors, parameters and SQL.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

        Public Const NumVcwf_owf As String = "NumVcwf_owf"
        Public Const NumWorkflow_owf As String = "NumWorkflow_owf"
        Public Const Empresa_owf As String = "Empresa_owf"
        Public Const Obra_owf As String = "Obra_owf"
        Public Const DataCad_owf As String = "DataCad_owf"
        Public Const UsrCad_owf As String = "UsrCad_owf"

    End Class
#End Region	

End Class
