' Holds one ADO Field slot per table column for the entity. The main class keeps a single MyFields
' instance per entity and passes each slot, together with its column name, to the base GetField in
' every typed and string property. The backing fields start as Nothing.
Imports Talledex.UAU.DAL
Partial Public MustInherit Class _ConfigCadObrigatorio 
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Because MyFields is private and nested, only code in _ConfigCadObrigatorio can reach these
	''' slots, not derived classes or callers.
	''' </summary>
	Private class MyFields
           ''' <summary>
           ''' Each property is a plain get and set over its backing field with no checks, so
           ''' assigning Nothing empties the slot.
           ''' </summary>
           Public Property Processo_Obrig() As UAUADODB.Field
               Get
                   Return (_Processo_Obrig)
               End Get
               Set(ByVal value As UAUADODB.Field)
                   _Processo_Obrig = value
               End Set
           End Property
           Public Property Tabela_Obrig() As UAUADODB.Field
               Get
                   Return (_Tabela_Obrig)
               End Get
               Set(ByVal value As UAUADODB.Field)
                   _Tabela_Obrig = value
               End Set
           End Property
           Public Property Descricao_Obrig() As UAUADODB.Field
               Get
                   Return (_Descricao_Obrig)
               End Get
               Set(ByVal value As UAUADODB.Field)
                   _Descricao_Obrig = value
               End Set
           End Property
           Public Property Extensao_Obrig() As UAUADODB.Field
               Get
                   Return (_Extensao_Obrig)
               End Get
               Set(ByVal value As UAUADODB.Field)
                   _Extensao_Obrig = value
               End Set
           End Property
           Public Property UsrAlt_Obrig() As UAUADODB.Field
               Get
                   Return (_UsrAlt_Obrig)
               End Get
               Set(ByVal value As UAUADODB.Field)
                   _UsrAlt_Obrig = value
               End Set
           End Property
           Public Property DataAlt_Obrig() As UAUADODB.Field
               Get
                   Return (_DataAlt_Obrig)
               End Get
               Set(ByVal value As UAUADODB.Field)
                   _DataAlt_Obrig = value
               End Set
           End Property
           Public Property Anexos_Obrig() As UAUADODB.Field
               Get
                   Return (_Anexos_Obrig)
               End Get
               Set(ByVal value As UAUADODB.Field)
                   _Anexos_Obrig = value
               End Set
           End Property
		''' <summary>
		''' The seven backing fields match the seven names in ColumnNames and the seven parameters
		''' in CreateParameters one to one. A new column needs a slot here as well as in those
		''' places.
		''' </summary>
		Private _Processo_Obrig As UAUADODB.Field
           Private _Tabela_Obrig As UAUADODB.Field
           Private _Descricao_Obrig As UAUADODB.Field
           Private _Extensao_Obrig As UAUADODB.Field
           Private _UsrAlt_Obrig As UAUADODB.Field
           Private _DataAlt_Obrig As UAUADODB.Field
           Private _Anexos_Obrig As UAUADODB.Field
	End Class
End Class
