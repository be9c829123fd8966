' Holds two values for XML serialization, tpInsc as an unsigned integer and nrInsc as text. Each
' has an XmlIgnore XSpecified flag that XmlSerializer consults before writing the element and sets
' when reading it. The constructor clears both flags, so neither element is emitted until its flag
' is set.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.Tipos

	<System.Serializable(), _
	System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
	System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class TIdeContribuinte
    
        ''' <summary>
        ''' UInteger cannot hold negative numbers and defaults to 0. A 0 is still written when
        ''' tpInscSpecified is True, so the flag, not the value, marks presence.
        ''' </summary>
        Private tpInscField As UInteger
    
        Private nrInscField As String

        Public Sub New()
            tpInscSpecified = False
            nrInscSpecified = False
        End Sub
    
        Public Property tpInsc() As UInteger
            Get
                Return Me.tpInscField
            End Get
            Set(value As UInteger)
                Me.tpInscField = value
            End Set
        End Property
    
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property tpInscSpecified() As Boolean
			Get
				Return Me.tpInscSpecifiedField
			End Get
			Set(value As Boolean)
				Me.tpInscSpecifiedField = value
			End Set
		End Property
		Private tpInscSpecifiedField As Boolean

        Public Property nrInsc() As String
            Get
                Return Me.nrInscField
            End Get
            Set(value As String)
                Me.nrInscField = value
            End Set
        End Property
    
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property nrInscSpecified() As Boolean
			Get
				Return Me.nrInscSpecifiedField
			End Get
			Set(value As Boolean)
				Me.nrInscSpecifiedField = value
			End Set
		End Property
		Private nrInscSpecifiedField As Boolean

	End Class
End Namespace
