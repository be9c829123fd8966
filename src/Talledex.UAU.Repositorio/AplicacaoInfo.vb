' A data object for one record whose fields carry the _apl suffix. Fourteen overridable
' auto-properties hold the values, and the parameterized constructor fills all of them in one
' call. The parameterless constructor leaves them at their type defaults: 0, Nothing, or
' Date.MinValue for the dates. ColumnNames hands out a column-names object of the DAL's _Aplicacao
' type, which is created on first use and then reused for this instance.
Imports Talledex.UAU.DAL
Imports System.Transactions
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AplicacaoInfo
    Inherits Info
    Public Overridable Property Empresa_apl As Int16
    Public Overridable Property Banco_apl As Int16
    Public Overridable Property Conta_apl As String
    Public Overridable Property NumAplic_apl As Int32
    Public Overridable Property Obs_apl As String
    Public Overridable Property DataCad_apl As Date
    Public Overridable Property UsrCad_apl As String
    Public Overridable Property DataVenc_apl As Date
    Public Overridable Property DataVencFatal_apl As Date
    Public Overridable Property CodCategAplic_apl As Int16
    Public Overridable Property CodTipoApl_apl As String
    Public Overridable Property Obra_apl As String
    Public Overridable Property Status_apl As Byte
    Public Overridable Property Agencia_apl As String
    Sub New()
    End Sub
    'Construtor para popular o objeto a partir do Banco de Dados
    Sub New(ByVal Empresa_apl As Int16, ByVal Banco_apl As Int16, ByVal Conta_apl As String, ByVal NumAplic_apl As Int32, ByVal Obs_apl As String, ByVal DataCad_apl As Date, ByVal UsrCad_apl As String, ByVal DataVenc_apl As Date, ByVal DataVencFatal_apl As Date, ByVal CodCategAplic_apl As Int16, ByVal CodTipoApl_apl As String, ByVal Obra_apl As String, ByVal Status_apl As Byte, ByVal Agencia_apl As String)
        ' Me. is required on each line because the parameters share the property names and would
        ' otherwise shadow them.
        Me.Empresa_apl = Empresa_apl
        Me.Banco_apl = Banco_apl
        Me.Conta_apl = Conta_apl
        Me.NumAplic_apl = NumAplic_apl
        Me.Obs_apl = Obs_apl
        Me.DataCad_apl = DataCad_apl
        Me.UsrCad_apl = UsrCad_apl
        Me.DataVenc_apl = DataVenc_apl
        Me.DataVencFatal_apl = DataVencFatal_apl
        Me.CodCategAplic_apl = CodCategAplic_apl
        Me.CodTipoApl_apl = CodTipoApl_apl
        Me.Obra_apl = Obra_apl
        Me.Status_apl = Status_apl
        Me.Agencia_apl = Agencia_apl
    End Sub

    'columnNames
    Private columnNames_Aplicacao As _Aplicacao.AplicacaoColumnNames
    ''' <summary>
    ''' Created lazily: the first call builds the object and stores it in columnNames_Aplicacao, and
    ''' later calls on the same instance return that same object.
    ''' </summary>
    Public Function ColumnNames() As _Aplicacao.AplicacaoColumnNames
        If columnNames_Aplicacao Is Nothing Then
            columnNames_Aplicacao = New _Aplicacao.AplicacaoColumnNames
        End If
        Return columnNames_Aplicacao
    End Function

End Class
