' Models a measurement row with overridable properties, where several numeric fields sit in
' nullable backing fields behind non-nullable properties. Reading one of those before it has been
' assigned throws InvalidOperationException from Nullable.Value, so callers must set them first.
' The remaining auto-properties start at their type defaults.
Imports System.ComponentModel.DataAnnotations.Schema

Namespace UAUApi.Models.Medicao
#Region "Classe de dados"
    Public Class Medicao
        ''' <summary>
        ''' Backing stores start as Nothing, and each matching setter fills one so that its getter
        ''' then returns the value. For example, reading Acres_med on a new Medicao throws, but
        ''' after Acres_med = 0.0 it reads 0.0.
        ''' </summary>
        Private _Acres_med As Double?
        Private _Desc_med As Double?
        Private _Valor_med As Double?
        Private _Status_med As Byte?
        Private _ValorExcedente_med As Double?
        Private _DescVinc_med As Double?
        Private _CodPes_med As Integer?
        Private _NumCid_med As Integer?

        ''' <summary>
        ''' Auto-properties like these three start at 0 and never throw on read.
        ''' </summary>
        Public Overridable Property Empresa_med As Short
        Public Overridable Property Contrato_med As Integer
        Public Overridable Property Cod_med As Integer

        Public Overridable Property Acres_med As Double
            Get
                Return _Acres_med.Value
            End Get
            Set(value As Double)
                _Acres_med = value
            End Set
        End Property

        Public Overridable Property Desc_med As Double
            Get
                Return _Desc_med.Value
            End Get
            Set(value As Double)
                _Desc_med = value
            End Set
        End Property

        Public Overridable Property Valor_med As Double
            Get
                Return _Valor_med.Value
            End Get
            Set(value As Double)
                _Valor_med = value
            End Set
        End Property

        ''' <summary>
        ''' Dates stay nullable at the property level, so Nothing passes through instead of
        ''' throwing.
        ''' </summary>
        Public Overridable Property DtCriacao_med As Date?
        Public Overridable Property Quem_med As String
        Public Overridable Property Obs_med As String

        ''' <summary>
        ''' Any Byte from 0 to 255 is accepted, since no range check is made.
        ''' </summary>
        Public Overridable Property Status_med As Byte
            Get
                Return _Status_med.Value
            End Get
            Set(value As Byte)
                _Status_med = value
            End Set
        End Property

        Public Overridable Property UsrAprov_med As String
        Public Overridable Property DataAprov_med As Date?
        ''' <summary>
        ''' Ultima_med and CalcAprov_med are plain auto-properties, so unlike Status_med they read
        ''' as 0 and False when unset.
        ''' </summary>
        Public Overridable Property Ultima_med As Byte

        Public Overridable Property ValorExcedente_med As Double
            Get
                Return _ValorExcedente_med.Value
            End Get
            Set(value As Double)
                _ValorExcedente_med = value
            End Set
        End Property

        Public Overridable Property DescVinc_med As Double
            Get
                Return _DescVinc_med.Value
            End Get
            Set(value As Double)
                _DescVinc_med = value
            End Set
        End Property

        Public Overridable Property DataReajuste_med As Date?
        Public Overridable Property CalcAprov_med As Boolean

        ''' <summary>
        ''' The unset-read rule of the Double wrappers applies to these Integer properties as well.
        ''' </summary>
        Public Overridable Property CodPes_med As Integer
            Get
                Return _CodPes_med.Value
            End Get
            Set(value As Integer)
                _CodPes_med = value
            End Set
        End Property

        Public Overridable Property NumCid_med As Integer
            Get
                Return _NumCid_med.Value
            End Get
            Set(value As Integer)
                _NumCid_med = value
            End Set
        End Property

        Public Overridable Property DescrContrato_med As String
        Public Overridable Property DescrPes_med As String
    End Class
#End Region

End Namespace
