' Provides the column-name strings twice: as read-only properties on a COM-visible class that
' ColumnNamesCOM hands to COM clients, and as constants that the WHERE, aggregate and join
' builders pass to their conditions. MyFields holds one Field slot per column, and the entity's
' typed properties pass those slots to GetField. Every name must match the table column and the
' @-stripped parameter name used in the other partial file.
#Region "Imports"

Imports System
Imports System.Runtime.InteropServices
Imports UAUADODB
#End Region

Partial Public MustInherit Class _RegistroControleMaterial

    ''' <summary>
    ''' Column names exposed to COM clients
    ''' </summary>
    <ComClass()>
    Public Class RegistroControleMaterialColumnNames
        
        ''' <summary>
        ''' Each property returns a fixed literal, so COM clients get the same text as the constant
        ''' of the same name in ColumnNames.
        ''' </summary>
        Public ReadOnly Property [Num_ContMat]() As String
            Get
                Return "Num_ContMat"
            End Get
        End Property
        
        Public ReadOnly Property [ResRec_ContMat]() As String
            Get
                Return "ResRec_ContMat"
            End Get
        End Property
        
        Public ReadOnly Property [Cod_ContMat]() As String
            Get
                Return "Cod_ContMat"
            End Get
        End Property
        
        Public ReadOnly Property [Obra_ContMat]() As String
            Get
                Return "Obra_ContMat"
            End Get
        End Property
        
        Public ReadOnly Property [CodFornecedor_ContMat]() As String
            Get
                Return "CodFornecedor_ContMat"
            End Get
        End Property
        
        Public ReadOnly Property [Aprovado_ContMat]() As String
            Get
                Return "Aprovado_ContMat"
            End Get
        End Property
        
        Public ReadOnly Property [NotaFiscal_ContMat]() As String
            Get
                Return "NotaFiscal_ContMat"
            End Get
        End Property
        
        Public ReadOnly Property [DtRegistro_ContMat]() As String
            Get
                Return "DtRegistro_ContMat"
            End Get
        End Property
        
        Public ReadOnly Property [IdenTLocal_ContMat]() As String
            Get
                Return "IdenTLocal_ContMat"
            End Get
        End Property
        
        Public ReadOnly Property [DtCad_ContMat]() As String
            Get
                Return "DtCad_ContMat"
            End Get
        End Property
        
        Public ReadOnly Property [UsrAlt_ContMat]() As String
            Get
                Return "UsrAlt_ContMat"
            End Get
        End Property
        
        Public ReadOnly Property [DtAlt_ContMat]() As String
            Get
                Return "DtAlt_ContMat"
            End Get
        End Property
        
        Public ReadOnly Property [UsrCad_ContMat]() As String
            Get
                Return "UsrCad_ContMat"
            End Get
        End Property
        
        Public ReadOnly Property [CodResp_ContMat]() As String
            Get
                Return "CodResp_ContMat"
            End Get
        End Property
        
        Public ReadOnly Property [Emp_ContMat]() As String
            Get
                Return "Emp_ContMat"
            End Get
        End Property
        
        Public ReadOnly Property [Anexos_ContMat]() As String
            Get
                Return "Anexos_ContMat"
            End Get
        End Property
        
        Public ReadOnly Property [TipoOrigem_ContMat]() As String
            Get
                Return "TipoOrigem_ContMat"
            End Get
        End Property
        
        Public ReadOnly Property [Origem_ContMat]() As String
            Get
                Return "Origem_ContMat"
            End Get
        End Property
        
        Public ReadOnly Property [Entregue_ContMat]() As String
            Get
                Return "Entregue_ContMat"
            End Get
        End Property
        
    End Class

''' <summary>
    ''' Initialize ColumnNames in the class for public usage - Shared by default
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

''' <summary>
''' Constants are inlined where they are used, so a change here takes effect only when the code
''' using them is compiled again. TearOffJoinParameter uses these strings as its lookup keys.
''' </summary>
Public Const [Num_ContMat] As String = "Num_ContMat" 
Public Const [ResRec_ContMat] As String = "ResRec_ContMat" 
Public Const [Cod_ContMat] As String = "Cod_ContMat" 
Public Const [Obra_ContMat] As String = "Obra_ContMat" 
Public Const [CodFornecedor_ContMat] As String = "CodFornecedor_ContMat" 
Public Const [Aprovado_ContMat] As String = "Aprovado_ContMat" 
Public Const [NotaFiscal_ContMat] As String = "NotaFiscal_ContMat" 
Public Const [DtRegistro_ContMat] As String = "DtRegistro_ContMat" 
Public Const [IdenTLocal_ContMat] As String = "IdenTLocal_ContMat" 
Public Const [DtCad_ContMat] As String = "DtCad_ContMat" 
Public Const [UsrAlt_ContMat] As String = "UsrAlt_ContMat" 
Public Const [DtAlt_ContMat] As String = "DtAlt_ContMat" 
Public Const [UsrCad_ContMat] As String = "UsrCad_ContMat" 
Public Const [CodResp_ContMat] As String = "CodResp_ContMat" 
Public Const [Emp_ContMat] As String = "Emp_ContMat" 
Public Const [Anexos_ContMat] As String = "Anexos_ContMat" 
Public Const [TipoOrigem_ContMat] As String = "TipoOrigem_ContMat" 
Public Const [Origem_ContMat] As String = "Origem_ContMat" 
Public Const [Entregue_ContMat] As String = "Entregue_ContMat" 

    End Class

''' <summary>
''' A plain holder with one property per column. Each slot starts as Nothing, and only what the
''' entity's GetField calls do with it changes its contents.
''' </summary>
Private class MyFields

Private _Num_ContMat as Field
Private _ResRec_ContMat as Field
Private _Cod_ContMat as Field
Private _Obra_ContMat as Field
Private _CodFornecedor_ContMat as Field
Private _Aprovado_ContMat as Field
Private _NotaFiscal_ContMat as Field
Private _DtRegistro_ContMat as Field
Private _IdenTLocal_ContMat as Field
Private _DtCad_ContMat as Field
Private _UsrAlt_ContMat as Field
Private _DtAlt_ContMat as Field
Private _UsrCad_ContMat as Field
Private _CodResp_ContMat as Field
Private _Emp_ContMat as Field
Private _Anexos_ContMat as Field
Private _TipoOrigem_ContMat as Field
Private _Origem_ContMat as Field
Private _Entregue_ContMat as Field

''' <summary>
''' A simple get and set over the backing field; the entity passes this slot by property, and
''' nothing else touches it here.
''' </summary>
Public Property [Num_ContMat]() As Field
Get
	Return _Num_ContMat
End Get
Set(ByVal Value As Field)
	_Num_ContMat = Value
End Set
End Property

Public Property [ResRec_ContMat]() As Field
Get
	Return _ResRec_ContMat
End Get
Set(ByVal Value As Field)
	_ResRec_ContMat = Value
End Set
End Property

Public Property [Cod_ContMat]() As Field
Get
	Return _Cod_ContMat
End Get
Set(ByVal Value As Field)
	_Cod_ContMat = Value
End Set
End Property

Public Property [Obra_ContMat]() As Field
Get
	Return _Obra_ContMat
End Get
Set(ByVal Value As Field)
	_Obra_ContMat = Value
End Set
End Property

Public Property [CodFornecedor_ContMat]() As Field
Get
	Return _CodFornecedor_ContMat
End Get
Set(ByVal Value As Field)
	_CodFornecedor_ContMat = Value
End Set
End Property

Public Property [Aprovado_ContMat]() As Field
Get
	Return _Aprovado_ContMat
End Get
Set(ByVal Value As Field)
	_Aprovado_ContMat = Value
End Set
End Property

Public Property [NotaFiscal_ContMat]() As Field
Get
	Return _NotaFiscal_ContMat
End Get
Set(ByVal Value As Field)
	_NotaFiscal_ContMat = Value
End Set
End Property

Public Property [DtRegistro_ContMat]() As Field
Get
	Return _DtRegistro_ContMat
End Get
Set(ByVal Value As Field)
	_DtRegistro_ContMat = Value
End Set
End Property

Public Property [IdenTLocal_ContMat]() As Field
Get
	Return _IdenTLocal_ContMat
End Get
Set(ByVal Value As Field)
	_IdenTLocal_ContMat = Value
End Set
End Property

Public Property [DtCad_ContMat]() As Field
Get
	Return _DtCad_ContMat
End Get
Set(ByVal Value As Field)
	_DtCad_ContMat = Value
End Set
End Property

Public Property [UsrAlt_ContMat]() As Field
Get
	Return _UsrAlt_ContMat
End Get
Set(ByVal Value As Field)
	_UsrAlt_ContMat = Value
End Set
End Property

Public Property [DtAlt_ContMat]() As Field
Get
	Return _DtAlt_ContMat
End Get
Set(ByVal Value As Field)
	_DtAlt_ContMat = Value
End Set
End Property

Public Property [UsrCad_ContMat]() As Field
Get
	Return _UsrCad_ContMat
End Get
Set(ByVal Value As Field)
	_UsrCad_ContMat = Value
End Set
End Property

Public Property [CodResp_ContMat]() As Field
Get
	Return _CodResp_ContMat
End Get
Set(ByVal Value As Field)
	_CodResp_ContMat = Value
End Set
End Property

Public Property [Emp_ContMat]() As Field
Get
	Return _Emp_ContMat
End Get
Set(ByVal Value As Field)
	_Emp_ContMat = Value
End Set
End Property

Public Property [Anexos_ContMat]() As Field
Get
	Return _Anexos_ContMat
End Get
Set(ByVal Value As Field)
	_Anexos_ContMat = Value
End Set
End Property

Public Property [TipoOrigem_ContMat]() As Field
Get
	Return _TipoOrigem_ContMat
End Get
Set(ByVal Value As Field)
	_TipoOrigem_ContMat = Value
End Set
End Property

Public Property [Origem_ContMat]() As Field
Get
	Return _Origem_ContMat
End Get
Set(ByVal Value As Field)
	_Origem_ContMat = Value
End Set
End Property

Public Property [Entregue_ContMat]() As Field
Get
	Return _Entregue_ContMat
End Get
Set(ByVal Value As Field)
	_Entregue_ContMat = Value
End Set
End Property

End Class

End Class
