' Holds one record of six values (two integers, three dates and a text reason) as read/write
' properties, each reading or replacing its underscored private field. No setter validates or
' relates values: an unset Integer reads as 0, a Date as Date.MinValue and the String as Nothing.
Imports UAU.Comp

''' <summary>
''' ComVisible(False) keeps this class out of COM type export even when the assembly itself is
''' exposed to COM.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class AfastamentoLicencaDTO

    Private _CodigoFuncionario As Integer
    Private _NumeroAfastamento As Integer
    Private _DataInicio As Date
    ''' <summary>
    ''' Stored exactly as assigned; nothing compares it with DataInicio, so any ordering between the
    ''' two dates is left to the caller.
    ''' </summary>
    Private _DataTermino As Date
    Private _DataAlteracao As Date
    Private _MotivoAfastamento As String


    Public Property CodigoFuncionario As Integer
        Get
            Return _CodigoFuncionario
        End Get
        Set(value As Integer)
            _CodigoFuncionario = value
        End Set
    End Property

    Public Property NumeroAfastamento As Integer
        Get
            Return _NumeroAfastamento
        End Get
        Set(value As Integer)
            _NumeroAfastamento = value
        End Set
    End Property

    Public Property DataInicio As Date
        Get
            Return _DataInicio
        End Get
        Set(value As Date)
            _DataInicio = value
        End Set
    End Property

    Public Property DataTermino As Date
        Get
            Return _DataTermino
        End Get
        Set(value As Date)
            _DataTermino = value
        End Set
    End Property

    Public Property DataAlteracao As Date
        Get
            Return _DataAlteracao
        End Get
        Set(value As Date)
            _DataAlteracao = value
        End Set
    End Property

    Public Property MotivoAfastamento As String
        Get
            Return _MotivoAfastamento
        End Get
        Set(value As String)
            _MotivoAfastamento = value
        End Set
    End Property
End Class
