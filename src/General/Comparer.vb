' Sorts ListView items by the text of one subitem column, compared as strings, decimals or dates,
' ascending or reversed. Callers set the column, order and type through the properties or a Sorter
' overload, which returns this same instance as the IComparer. The private interface method
' forwards to Compare, which reads that shared state on every call.
Imports System
Imports System.Collections
Imports System.Windows.Forms

Namespace General
Public Class Comparer
	Implements IComparer

	#Region "Members"
		Private m_intCol As Integer = 0
		Private m_enmSort As SortOrder = SortOrder.Ascending
		Private m_SortType As SortType = SortType.ByString
		Public Enum SortOrder
			Ascending = 0
			Descending = -1
		End Enum
		Public Enum SortType
			ByString
			ByDecimal
			ByDateTime
		End Enum
	#End Region

	#Region "Properties"
		Public Property Col() As Integer
			Get
				Return Me.m_intCol
			End Get

			Set(ByVal Value As Integer)
				Me.m_intCol = Value
			End Set
		End Property
		Public Property ColType() As SortType
			Get
				Return Me.m_SortType
			End Get

			Set(ByVal Value As SortType)
				Me.m_SortType = Value
			End Set
		End Property
		''' <summary>
		''' The getter returns the stored order only for the current column and Descending for any
		''' other; the setter ignores col and changes the order for whichever column is current.
		''' </summary>
		Default Public Property SortKind(ByVal col As Integer) As SortOrder
			Get
				If col = Me.m_intCol Then
					Return Me.m_enmSort
				Else
					Return SortOrder.Descending
				End If
			End Get

			Set(ByVal Value As SortOrder)
				Me.m_enmSort = Value
			End Set
		End Property
	#End Region

	Protected Function Compare(ByVal x As Object, ByVal y As Object) As Integer
		' If either item has too few subitems for the column, Exit Function returns the default 0,
		' so the pair counts as equal; Or evaluates both sides.
		If (CType(x, ListViewItem).SubItems.Count <= Me.m_intCol) Or (CType(y, ListViewItem).SubItems.Count <= Me.m_intCol) Then Exit Function
		If Me.m_SortType = SortType.ByDecimal Then
			' Descending is done by swapping x and y, not by negating; values 2 and 5 give -1
			' ascending and 1 descending.
			If Me.m_enmSort = SortOrder.Ascending Then
				' CDec throws if a subitem's text does not parse as a decimal in the current
				' culture.
				Return System.Decimal.Compare(CDec(CType(x, ListViewItem).SubItems(Me.m_intCol).Text), CDec(CType(y, ListViewItem).SubItems(Me.m_intCol).Text))
			Else
				Return System.Decimal.Compare(CDec(CType(y, ListViewItem).SubItems(Me.m_intCol).Text), CDec(CType(x, ListViewItem).SubItems(Me.m_intCol).Text))
			End If
		ElseIf Me.m_SortType = SortType.ByDateTime Then
			If Me.m_enmSort = SortOrder.Ascending Then
				Return System.DateTime.Compare(CDate(CType(x, ListViewItem).SubItems(Me.m_intCol).Text), CDate(CType(y, ListViewItem).SubItems(Me.m_intCol).Text))
			Else
				Return System.DateTime.Compare(CDate(CType(y, ListViewItem).SubItems(Me.m_intCol).Text), CDate(CType(x, ListViewItem).SubItems(Me.m_intCol).Text))
			End If
		Else
			If Me.m_enmSort = SortOrder.Ascending Then
				Return System.String.Compare(CType(x, ListViewItem).SubItems(Me.m_intCol).Text, CType(y, ListViewItem).SubItems(Me.m_intCol).Text)
			Else
				Return System.String.Compare(CType(y, ListViewItem).SubItems(Me.m_intCol).Text, CType(x, ListViewItem).SubItems(Me.m_intCol).Text)
			End If
		End If
	End Function

	Private Function _Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
		Return Compare(x, y)
	End Function

	''' <summary>
	''' Resets the type to ByString, so a type set earlier is dropped unless the three-argument
	''' overload is used.
	''' </summary>
	Public Function Sorter(ByVal Col As Integer, ByVal SortKind As SortOrder) As IComparer
		Me.m_intCol = Col
		Me.m_enmSort = SortKind
		Me.m_SortType = SortType.ByString
		Return Me

	End Function

	Public Function Sorter(ByVal Col As Integer, ByVal SortKind As SortOrder, ByVal Type As SortType) As IComparer
		Me.m_intCol = Col
		Me.m_enmSort = SortKind
		Me.m_SortType = Type
		Return Me

	End Function

End Class
End Namespace
