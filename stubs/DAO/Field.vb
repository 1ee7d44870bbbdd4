' Stand-in for the DAO 3.6 type library: Field and the Fields collection (of a Recordset, or of a TableDef).
Namespace DAO

    Public Class Field
        Private ReadOnly _rs As Recordset
        Private ReadOnly _ordinal As Integer
        Private _name As String = ""
        Private _type As Short = CShort(DataTypeEnum.dbText)
        Private _size As Integer
        Private _attributes As Integer
        Private _allowZeroLength As Boolean
        Private _value As Object = DBNull.Value
        Friend Table As TableDef

        Public Sub New()
        End Sub

        Friend Sub New(ByVal rs As Recordset, ByVal ordinal As Integer)
            _rs = rs
            _ordinal = ordinal
        End Sub

        Friend Sub New(ByVal name As String, ByVal type As Short, ByVal size As Integer, ByVal attributes As Integer, ByVal allowZeroLength As Boolean)
            _name = name : _type = type : _size = size : _attributes = attributes : _allowZeroLength = allowZeroLength
        End Sub

        Friend Function MatchesTable(ByVal tbl As String) As Boolean
            If _rs Is Nothing Then Return False
            Return String.Equals(_rs.ColumnInfo(_ordinal).TableName, tbl, StringComparison.OrdinalIgnoreCase)
        End Function

        Public Property Name() As String
            Get
                If _rs IsNot Nothing Then Return _rs.ColumnInfo(_ordinal).Name
                Return _name
            End Get
            Set(ByVal value As String)
                If _rs IsNot Nothing OrElse Table IsNot Nothing Then DaoErrors.Raise(3219, "Invalid operation.")
                _name = value
            End Set
        End Property

        Public Property Type() As Short
            Get
                If _rs IsNot Nothing Then Return _rs.ColumnInfo(_ordinal).DaoType
                Return _type
            End Get
            Set(ByVal value As Short)
                If _rs IsNot Nothing OrElse Table IsNot Nothing Then DaoErrors.Raise(3219, "Invalid operation.")
                _type = value
            End Set
        End Property

        Public Property Size() As Integer
            Get
                If _rs IsNot Nothing Then Return _rs.ColumnSize(_ordinal)
                Return _size
            End Get
            Set(ByVal value As Integer)
                If _rs IsNot Nothing OrElse Table IsNot Nothing Then DaoErrors.Raise(3219, "Invalid operation.")
                _size = value
            End Set
        End Property

        Public Property Attributes() As Integer
            Get
                If _rs IsNot Nothing Then
                    ' Every field read from the server reports dbVariableField, numbers and dates
                    ' included, whereas DAO gives fixed-size types such as Long, Double or Date
                    ' the dbFixedField attribute instead.
                    Dim a As Integer = FieldAttributeEnum.dbVariableField
                    If _rs.ColumnInfo(_ordinal).AutoIncrement Then a = a Or FieldAttributeEnum.dbAutoIncrField
                    If _rs.ColumnInfo(_ordinal).BaseColumn IsNot Nothing Then a = a Or FieldAttributeEnum.dbUpdatableField
                    Return a
                End If
                Return _attributes
            End Get
            Set(ByVal value As Integer)
                If _rs IsNot Nothing OrElse Table IsNot Nothing Then DaoErrors.Raise(3219, "Invalid operation.")
                _attributes = value
            End Set
        End Property

        ' MySQL has no rule against empty text: the flag is kept and reported back.
        Public Property AllowZeroLength() As Boolean
            Get
                Return _allowZeroLength
            End Get
            Set(ByVal value As Boolean)
                _allowZeroLength = value
            End Set
        End Property

        Public Property Value() As Object
            Get
                If _rs IsNot Nothing Then Return _rs.GetValue(_ordinal)
                Return _value
            End Get
            Set(ByVal v As Object)
                If _rs IsNot Nothing Then
                    _rs.SetValue(_ordinal, v)
                Else
                    _value = If(v Is Nothing, DBNull.Value, v)
                End If
            End Set
        End Property
    End Class

    Public Class Fields
        Implements IEnumerable

        Private ReadOnly _list As New List(Of Field)
        Private ReadOnly _table As TableDef

        Friend Sub New()
        End Sub

        Friend Sub New(ByVal table As TableDef)
            _table = table
        End Sub

        Friend Sub Add(ByVal f As Field)
            _list.Add(f)
        End Sub

        Friend ReadOnly Property List() As List(Of Field)
            Get
                Return _list
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                Dim f As Field = Find(Index)
                If f Is Nothing Then DaoErrors.Raise(3265, "Item not found in this collection. (" & CStr(Index) & ")")
                Return f
            End Get
        End Property

        Friend Function Find(ByVal index As Object) As Field
            If index Is Nothing OrElse TypeOf index Is DBNull Then Return Nothing
            If TypeOf index Is String Then
                Dim name As String = CStr(index)
                For Each f As Field In _list
                    If String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase) Then Return f
                Next
                ' Table.Field: the field of that name (the recordset knows which table a column came from)
                Dim dot As Integer = name.LastIndexOf("."c)
                If dot > 0 Then
                    Dim tbl As String = name.Substring(0, dot).Trim("["c, "]"c, "`"c)
                    Dim col As String = name.Substring(dot + 1).Trim("["c, "]"c, "`"c)
                    Dim candidate As Field = Nothing
                    For Each f As Field In _list
                        If String.Equals(f.Name, col, StringComparison.OrdinalIgnoreCase) Then
                            If f.MatchesTable(tbl) Then Return f
                            If candidate Is Nothing Then candidate = f
                        End If
                    Next
                    Return candidate
                End If
                Return Nothing
            End If
            Dim i As Integer = CInt(index)
            If i < 0 OrElse i >= _list.Count Then Return Nothing
            Return _list(i)
        End Function

        ' Appending to the Fields of a TableDef that is in the database adds the column to the table.
        Public Sub Append(ByVal [Object] As Object)
            Dim f As Field = CType([Object], Field)
            If Find(f.Name) IsNot Nothing Then DaoErrors.Raise(3191, "Cannot define field more than once. (" & f.Name & ")")
            If _table IsNot Nothing AndAlso _table.Database IsNot Nothing Then _table.AddColumn(f)
            f.Table = _table
            _list.Add(f)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

End Namespace
