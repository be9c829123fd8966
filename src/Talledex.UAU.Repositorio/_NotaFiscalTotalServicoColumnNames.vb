Option Explicit On
Option Strict On

Imports System.Runtime.InteropServices

Partial Public Class _NotaFiscalTotalServico

       <ComClass()> _
       Partial Public Class NotaFiscalTotalServicoColumnNames

#Region " Propriedades Auto-Geradas "	

           ''' <summary>
           '''  Retorna "Empresa_nfts"
           '''</summary>
           Public ReadOnly Property Empresa_nfts As String
               Get
                   ' This class is a ComClass, so COM clients see
                   ' the interface that ComClass generates rather than an automatic class
                   ' interface. These are instance properties rather than Shared constants,
                   ' because COM exposes only instance members. Each one returns its own name as
                   ' a literal.
                   Return "Empresa_nfts"
               End Get
           End Property

           ''' <summary>
           '''  Retorna "NumNf_nfts"
           '''</summary>
           Public ReadOnly Property NumNf_nfts As String
               Get
                   Return "NumNf_nfts"
               End Get
           End Property

           ''' <summary>
           '''  Retorna "ValTotServ_nfts"
           '''</summary>
           Public ReadOnly Property ValTotServ_nfts As String
               Get
                   Return "ValTotServ_nfts"
               End Get
           End Property

           ''' <summary>
           '''  Retorna "ISSNota_nfts"
           '''</summary>
           Public ReadOnly Property ISSNota_nfts As String
               Get
                   ' This literal must match the string that GetInfoData passes to IsColumnNull
                   ' and SetColumnNull for the same column.
                   Return "ISSNota_nfts"
               End Get
           End Property

           ''' <summary>
           '''  Retorna "PorcBaseCalculoISS_nfts"
           '''</summary>
           Public ReadOnly Property PorcBaseCalculoISS_nfts As String
               Get
                   ' Each literal here is also the parameter name without its "@" prefix.
                   ' Renaming a column means changing all three places together.
                   Return "PorcBaseCalculoISS_nfts"
               End Get
           End Property

           ''' <summary>
           '''  Retorna "ValBaseCalculoISS_nfts"
           '''</summary>
           Public ReadOnly Property ValBaseCalculoISS_nfts As String
               Get
                   Return "ValBaseCalculoISS_nfts"
               End Get
           End Property

           ''' <summary>
           '''  Retorna "PorcISS_nfts"
           '''</summary>
           Public ReadOnly Property PorcISS_nfts As String
               Get
                   Return "PorcISS_nfts"
               End Get
           End Property

           ''' <summary>
           '''  Retorna "OrigemBaseCalcISS_nfts"
           '''</summary>
           Public ReadOnly Property OrigemBaseCalcISS_nfts As String
               Get
                   Return "OrigemBaseCalcISS_nfts"
               End Get
           End Property

           ''' <summary>
           '''  Retorna "ValISS_nfts"
           '''</summary>
           Public ReadOnly Property ValISS_nfts As String
               Get
                   Return "ValISS_nfts"
               End Get
           End Property

           ''' <summary>
           '''  Retorna "DeduzirNfISS_nfts"
           '''</summary>
           Public ReadOnly Property DeduzirNfISS_nfts As String
               Get
                   Return "DeduzirNfISS_nfts"
               End Get
           End Property

           ''' <summary>
           '''  Retorna "PorcBaseCalculoIRRF_nfts"
           '''</summary>
           Public ReadOnly Property PorcBaseCalculoIRRF_nfts As String
               Get
                   Return "PorcBaseCalculoIRRF_nfts"
               End Get
           End Property

           ''' <summary>
           '''  Retorna "ValBaseCalculoIRRF_nfts"
           '''</summary>
           Public ReadOnly Property ValBaseCalculoIRRF_nfts As String
               Get
                   Return "ValBaseCalculoIRRF_nfts"
               End Get
           End Property

           ''' <summary>
           '''  Retorna "PorcIRRF_nfts"
           '''</summary>
           Public ReadOnly Property PorcIRRF_nfts As String
               Get
                   Return "PorcIRRF_nfts"
               End Get
           End Property

           ''' <summary>
           '''  Retorna "OrigemBaseCalcIRRF_nfts"
           '''</summary>
           Public ReadOnly Property OrigemBaseCalcIRRF_nfts As String
               Get
                   ' The OrigemBaseCalc names map to the TinyInt parameters.
                   Return "OrigemBaseCalcIRRF_nfts"
               End Get
           End Property

           ''' <summary>
           '''  Retorna "ValIRRF_nfts"
           '''</summary>
           Public ReadOnly Property ValIRRF_nfts As String
               Get
                   Return "ValIRRF_nfts"
               End Get
           End Property

           ''' <summary>
           '''  Retorna "DeduzirNfIRRF_nfts"
           '''</summary>
           Public ReadOnly Property DeduzirNfIRRF_nfts As String
               Get
                   ' The Deduzir names map to the Bit parameters.
                   Return "DeduzirNfIRRF_nfts"
               End Get
           End Property

           ''' <summary>
           '''  Retorna "PorcBaseCalculoPIS_nfts"
           '''</summary>
           Public ReadOnly Property PorcBaseCalculoPIS_nfts As String
               Get
                   Return "PorcBaseCalculoPIS_nfts"
               End Get
           End Property

#End Region

	End Class

End Class
