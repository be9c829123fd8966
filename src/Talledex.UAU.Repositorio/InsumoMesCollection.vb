Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' default is a _Collection
''' </summary>
<Global.Microsoft.VisualBasic.ComClass()> _
Public Class InsumoMesCollection
	Inherits _InsumoMesCollection


End Class
