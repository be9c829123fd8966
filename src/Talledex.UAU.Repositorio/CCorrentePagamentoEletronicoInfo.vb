' Carries four column values of one CCorrentePagamentoEletronico record behind overridable
' properties, for a data layer built on DALC.Info. The values are set either one by one after the
' empty constructor or together by the four-argument constructor. ColumnNames lazily builds a
' column-name object and keeps it.
Imports System
Imports DALC = Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' Classe de informações da tabela/view CCorrentePagamentoEletronico
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CCorrentePagamentoEletronicoInfo
    Inherits DALC.Info


#Region " Atributos "

    Private _Empresa_ccpe As Short
    Private _Banco_ccpe As Short
    Private _Conta_ccpe As String
    ''' <summary>
    ''' This field is Int32 while the other two numbers are Short. Short stops at 32,767, so a value
    ''' such as 40,000 fits only in this field.
    ''' </summary>
    Private _Numero_ccpe As Int32

#End Region

#Region " Construtores "

    Public Sub New()

    End Sub

    Public Sub New(ByVal Empresa_ccpe As Short, _
                        ByVal Banco_ccpe As Short, _
                        ByVal Conta_ccpe As String, _
                        ByVal Numero_ccpe As Int32)

        ' Me is needed because each parameter shadows its property. Each assignment goes through
        ' the Overridable setter.
        Me.Empresa_ccpe = Empresa_ccpe
        Me.Banco_ccpe = Banco_ccpe
        Me.Conta_ccpe = Conta_ccpe
        Me.Numero_ccpe = Numero_ccpe
    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property Empresa_ccpe() As Short
        Get
            Return Me._Empresa_ccpe
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_ccpe = Value
        End Set
    End Property

    Public Overridable Property Banco_ccpe() As Short
        Get
            Return Me._Banco_ccpe
        End Get
        Set(ByVal Value As Short)
            Me._Banco_ccpe = Value
        End Set
    End Property

    Public Overridable Property Conta_ccpe() As String
        Get
            Return Me._Conta_ccpe
        End Get
        Set(ByVal Value As String)
            Me._Conta_ccpe = Value
        End Set
    End Property

    Public Overridable Property Numero_ccpe() As Int32
        Get
            Return Me._Numero_ccpe
        End Get
        Set(ByVal Value As Int32)
            Me._Numero_ccpe = Value
        End Set
    End Property

#End Region


    Private _cpecolumnnames As _CCorrentePagamentoEletronico.CCorrrentePagamentoEletronicoColumnNames

    Public Function ColumnNames() As _CCorrentePagamentoEletronico.CCorrrentePagamentoEletronicoColumnNames
        ' The column-name object is built only while the field is Nothing, so every call after the
        ' first returns the same object.
        If _cpecolumnnames Is Nothing Then
            _cpecolumnnames = New _CCorrentePagamentoEletronico.CCorrrentePagamentoEletronicoColumnNames
        End If
        Return _cpecolumnnames
    End Function

End Class
