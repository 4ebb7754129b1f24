' Stand-in for the host (SAS Enterprise Guide): the consumer that hands a task its active data.
' The data set is read from a CSV file whose first line holds the column names: library WORK,
' member the file's base name in upper case; a column is numeric when every value in it parses as
' a number with the invariant culture, character otherwise.
Public Class CsvConsumer
    Implements ISASTaskConsumer

    Private ReadOnly _data As CsvData

    ''' <summary>With no path there is no active data.</summary>
    Public Sub New(ByVal path As String)
        If path IsNot Nothing Then _data = New CsvData(path)
    End Sub

    Public ReadOnly Property ActiveData() As ISASTaskData Implements ISASTaskConsumer.ActiveData
        Get
            Return _data
        End Get
    End Property
End Class

Public Class CsvData
    Implements ISASTaskData, ISASTaskDataAccessor

    Private ReadOnly _member As String
    Private ReadOnly _columns As New List(Of CsvColumn)
    Private _open As Boolean

    Public Sub New(ByVal path As String)
        _member = IO.Path.GetFileNameWithoutExtension(path).ToUpperInvariant()
        Using parser As New FileIO.TextFieldParser(path)
            parser.SetDelimiters(",")
            Dim names As String() = parser.ReadFields()
            Dim rows As New List(Of String())
            While Not parser.EndOfData
                rows.Add(parser.ReadFields())
            End While
            For index As Integer = 0 To names.Length - 1
                Dim i As Integer = index
                Dim values As String() = rows.Select(Function(r) If(i < r.Length, r(i), "")).ToArray()
                Dim number As Double
                If values.All(Function(v) Double.TryParse(v, NumberStyles.Float, CultureInfo.InvariantCulture, number)) Then
                    _columns.Add(New CsvColumn(names(i), 8, VariableGroup.VariableGroupNumeric))
                Else
                    _columns.Add(New CsvColumn(names(i), values.Max(Function(v) v.Length), VariableGroup.VariableGroupCharacter))
                End If
            Next
        End Using
    End Sub

    Public ReadOnly Property Library() As String Implements ISASTaskData.Library
        Get
            Return "WORK"
        End Get
    End Property

    Public ReadOnly Property Member() As String Implements ISASTaskData.Member
        Get
            Return _member
        End Get
    End Property

    ''' <summary>
    ''' The whole file is read when the data is made, so the accessor is this object. As the host's
    ''' accessor, it answers column lookups only between Open and Close.
    ''' </summary>
    Public ReadOnly Property Accessor() As ISASTaskDataAccessor Implements ISASTaskData.Accessor
        Get
            Return Me
        End Get
    End Property

    Public Sub Open() Implements ISASTaskDataAccessor.Open
        _open = True
    End Sub

    Public Sub Close() Implements ISASTaskDataAccessor.Close
        _open = False
    End Sub

    Private Function Columns() As List(Of CsvColumn)
        If Not _open Then Throw New InvalidOperationException("The accessor is closed.")
        Return _columns
    End Function

    Public ReadOnly Property ColumnCount() As Integer Implements ISASTaskDataAccessor.ColumnCount
        Get
            Return Columns().Count
        End Get
    End Property

    Public Function ColumnInfoByIndex(ByVal index As Integer) As ISASTaskDataColumn Implements ISASTaskDataAccessor.ColumnInfoByIndex
        Return Columns()(index)
    End Function

    Public Function ColumnInfoByName(ByVal name As String) As ISASTaskDataColumn Implements ISASTaskDataAccessor.ColumnInfoByName
        Return Columns().Find(Function(c) c.Name = name)
    End Function
End Class

Public Class CsvColumn
    Implements ISASTaskDataColumn

    Private ReadOnly _name As String
    Private ReadOnly _length As Integer
    Private ReadOnly _group As VariableGroup

    Public Sub New(ByVal name As String, ByVal length As Integer, ByVal group As VariableGroup)
        _name = name
        _length = length
        _group = group
    End Sub

    Public ReadOnly Property Name() As String Implements ISASTaskDataColumn.Name
        Get
            Return _name
        End Get
    End Property

    Public ReadOnly Property Label() As String Implements ISASTaskDataColumn.Label
        Get
            Return _name
        End Get
    End Property

    Public ReadOnly Property Format() As String Implements ISASTaskDataColumn.Format
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property Informat() As String Implements ISASTaskDataColumn.Informat
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property Length() As Integer Implements ISASTaskDataColumn.Length
        Get
            Return _length
        End Get
    End Property

    Public ReadOnly Property Group() As VariableGroup Implements ISASTaskDataColumn.Group
        Get
            Return _group
        End Get
    End Property
End Class
