' Declares a serializable partial list type deriving from _InfoList and implementing IDisposable,
' plus an empty serializable columns class.
Imports Talledex.UAU.DAL
Imports UAUADODB


#Region "Collection"
<Serializable()> _
Partial Public Class EstruturaOrcaCronogramaGeInfoList
		Inherits _InfoList
		Implements IDisposable
End Class
#End Region

<Serializable()> _
Public Class EstruturaOrcaCronogramaGeInfoColumns
End Class
