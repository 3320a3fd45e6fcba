' Stand-in for the Access DAO interop (Microsoft.Office.Interop.Access.Dao), which cannot be had here.
' The data file is an SQLite database; this library hands the work on to SQLite through
' Mono.Data.Sqlite, with only the types and members PREM calls, and turns the Access SQL that PREM
' sends into SQLite's where the two dialects differ.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public Enum RecordsetTypeEnum
    dbOpenDynaset = 2
End Enum

Public Enum DataTypeEnum
    dbInteger = 3
    dbText = 10
    dbGUID = 15
End Enum

Public Enum FieldAttributeEnum
    dbAutoIncrField = 16
End Enum

Public Enum UpdateTypeEnum
    dbUpdateRegular = 1
End Enum

Public Class DBEngine
    Public Function OpenDatabase(Name As String) As Database
        Return New Database(Name)
    End Function
End Class

Public Class Database
    Friend ReadOnly Connection As SqliteConnection

    Shared Sub New()
        For Each f As Type In {GetType(IifFunction), GetType(CdblFunction), GetType(CintFunction), GetType(FirstFunction)}
            SqliteFunction.RegisterFunction(f)
        Next
    End Sub

    Friend Sub New(Name As String)
        ' Paths come with Windows separators; SQLite itself would create a missing file.
        Dim path As String = Name.Replace("\"c, IO.Path.DirectorySeparatorChar)
        If Not IO.File.Exists(path) Then Throw New IO.FileNotFoundException("Could not find file '" & Name & "'.")
        Connection = New SqliteConnection("Data Source=" & path & ";Version=3")
        Connection.Open()
    End Sub

    Public Function OpenRecordset(Name As String, Optional Type As Object = Nothing) As Recordset
        ' The Type argument is ignored: every recordset is read in full at once and, when it comes
        ' from a single table, can be written back, whatever DAO type was asked for.
        Return New Recordset(Me, Name, Nothing)
    End Function

    Public Sub Execute(Query As String)
        ' A text file read as a table ([Text;HDR=Yes;Database=folder;].[name#ext]) is loaded into
        ' a table of its own first.
        Dim text As Match = Regex.Match(Query, "\[Text;HDR=Yes;Database=([^;]*);\]\.\[([^#\]]+)#(\w+)\]", RegexOptions.IgnoreCase)
        If text.Success Then
            ImportText(IO.Path.Combine(text.Groups(1).Value.Replace("\"c, IO.Path.DirectorySeparatorChar), text.Groups(2).Value & "." & text.Groups(3).Value))
            Query = Query.Replace(text.Value, "[__text__]")
        End If
        Using cmd As SqliteCommand = Command(Query, Nothing)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>A CSV file with a header line as the table __text__: columns whose values are all
    ''' numbers are REAL, the others TEXT.</summary>
    Private Sub ImportText(path As String)
        Dim lines() As String = IO.File.ReadAllLines(path).Where(Function(l) l.Trim() <> "").ToArray()
        Dim names() As String = lines(0).Split(","c).Select(Function(n) n.Trim()).ToArray()
        Dim rows As List(Of String()) = lines.Skip(1).Select(Function(l) l.Split(","c).Select(Function(v) v.Trim()).ToArray()).ToList()
        Dim numeric(names.Length - 1) As Boolean
        Dim cols As New List(Of String)
        For c As Integer = 0 To names.Length - 1
            Dim ci As Integer = c
            numeric(c) = rows.All(Function(r) ci < r.Length AndAlso Double.TryParse(r(ci), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Nothing))
            cols.Add("[" & names(c) & "] " & If(numeric(c), "REAL", "TEXT"))
        Next
        Execute("DROP TABLE IF EXISTS [__text__]")
        Execute("CREATE TABLE [__text__] (" & String.Join(",", cols) & ")")
        Dim marks As String = String.Join(",", names.Select(Function(n, i) "@p" & i))
        For Each r As String() In rows
            Dim values As New Dictionary(Of String, Object)
            For c As Integer = 0 To names.Length - 1
                values("p" & c) = If(c >= r.Length, Nothing, If(numeric(c), CObj(Double.Parse(r(c), Globalization.CultureInfo.InvariantCulture)), r(c)))
            Next
            Using cmd As SqliteCommand = Command("INSERT INTO [__text__] VALUES (" & marks & ")", values)
                cmd.ExecuteNonQuery()
            End Using
        Next
    End Sub

    Public Sub Close()
        Connection.Close()
    End Sub

    Public Function CreateQueryDef(Name As String, SQLText As String) As QueryDef
        ' Name is ignored, so nothing is saved in the database, whereas DAO stores a query def
        ' that has a non-empty name in QueryDefs.
        Return New QueryDef(Me, SQLText)
    End Function

    Public ReadOnly Property TableDefs As TableDefs
        Get
            Return New TableDefs(Me)
        End Get
    End Property

    Friend Function Command(Sql As String, Parameters As Dictionary(Of String, Object)) As SqliteCommand
        Dim cmd As New SqliteCommand(Translate(Sql), Connection)
        If Parameters IsNot Nothing Then
            For Each p In Parameters
                cmd.Parameters.AddWithValue("@" & p.Key, p.Value)
            Next
        End If
        Return cmd
    End Function

    ''' <summary>
    ''' Access's forms that SQLite reads otherwise: ISNULL(x), DISTINCT(x), and SELECT … INTO t
    ''' FROM …, which becomes CREATE TABLE t AS SELECT … FROM …. IIF, CDBL, CINT and FIRST are
    ''' functions registered with SQLite (at the end of this file).
    ''' </summary>
    Friend Shared Function Translate(Sql As String) As String
        ' Only an ISNULL or DISTINCT whose argument holds no parentheses is rewritten; any other
        ' form reaches SQLite as written.
        Sql = Regex.Replace(Sql, "\bISNULL\s*\(([^()]*)\)", "(($1) IS NULL)", RegexOptions.IgnoreCase)
        Sql = Regex.Replace(Sql, "\bDISTINCT\s*\(([^()]*)\)", "DISTINCT $1", RegexOptions.IgnoreCase)
        Dim into As Match = Regex.Match(Sql, "^\s*SELECT\s+(.*?)\s+INTO\s+(\[?\w+\]?)\s+(FROM\b.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If into.Success Then Sql = "CREATE TABLE " & into.Groups(2).Value & " AS SELECT " & into.Groups(1).Value & " " & into.Groups(3).Value
        Return Sql
    End Function

    Friend Function Fill(cmd As SqliteCommand) As DataTable
        Dim table As New DataTable With {.CaseSensitive = False}
        Using adapter As New SqliteDataAdapter(cmd)
            adapter.Fill(table)
        End Using
        Return table
    End Function
End Class

Public Class QueryDef
    Private ReadOnly db As Database
    Private ReadOnly sql As String
    Public ReadOnly Property Parameters As New Parameters

    ''' <summary>"PARAMETERS [p] Text ( 255 ), …; SELECT …" : each p in the body becomes @p.</summary>
    Friend Sub New(db As Database, SQLText As String)
        Me.db = db
        Dim m As Match = Regex.Match(SQLText, "^\s*PARAMETERS\s+([^;]*);(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        sql = SQLText
        If m.Success Then
            sql = m.Groups(2).Value
            For Each decl As String In m.Groups(1).Value.Split(","c)
                Dim name As String = decl.Trim().Split(" "c)(0).Trim("["c, "]"c)
                Parameters.list(name) = New Parameter
                sql = Regex.Replace(sql, "\[" & name & "\]|\b" & name & "\b", "@" & name, RegexOptions.IgnoreCase)
            Next
        End If
    End Sub

    Public Function OpenRecordset() As Recordset
        Dim values As New Dictionary(Of String, Object)
        For Each p In Parameters.list
            values(p.Key) = p.Value.Value
        Next
        Return New Recordset(db, sql, values)
    End Function

    Public Sub Close()
    End Sub
End Class

Public Class Parameters
    Friend ReadOnly list As New Dictionary(Of String, Parameter)(StringComparer.OrdinalIgnoreCase)

    Default Public ReadOnly Property Item(Name As String) As Parameter
        Get
            ' An unknown name throws KeyNotFoundException here, not DAO's item-not-found error.
            Return list(Name)
        End Get
    End Property
End Class

Public Class Parameter
    Public Property Value As Object
End Class

Public Class Recordset
    Private ReadOnly db As Database
    Private ReadOnly table As DataTable
    Private ReadOnly rows As New List(Of DataRow)
    Private ReadOnly baseTable As String          ' Nothing when the recordset cannot be written back
    Private pos As Integer
    Private buffer As Dictionary(Of Integer, Object)  ' the record being edited or added
    Private adding As Boolean
    Public ReadOnly Property Fields As New Fields
    Public ReadOnly Property NoMatch As Boolean

    ''' <summary>A table name, or a SELECT: one over a single table carries the rowid so that its
    ''' records can be written back.</summary>
    Friend Sub New(db As Database, Source As String, Parameters As Dictionary(Of String, Object))
        Me.db = db
        Dim sql As String = Source
        Dim m As Match = Regex.Match(Source, "^\s*SELECT\s+([\w\s,\[\]\*\.]+?)\s+FROM\s+\[?(\w+)\]?\s*((WHERE|ORDER)\b.*)?$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If Not Source.TrimStart().StartsWith("select", StringComparison.OrdinalIgnoreCase) Then
            baseTable = Source.Trim("["c, "]"c)
            sql = "SELECT rowid AS __rowid__, * FROM [" & baseTable & "]"
        ElseIf m.Success AndAlso Not Regex.IsMatch(m.Groups(1).Value, "^\s*DISTINCT\b", RegexOptions.IgnoreCase) Then
            baseTable = m.Groups(2).Value
            sql = Regex.Replace(Source, "^\s*SELECT\s", "SELECT [" & baseTable & "].rowid AS __rowid__, ", RegexOptions.IgnoreCase)
        End If
        Using cmd As SqliteCommand = db.Command(sql, Parameters)
            table = db.Fill(cmd)
        End Using
        For Each row As DataRow In table.Rows
            rows.Add(row)
        Next
        For Each col As DataColumn In table.Columns
            If col.ColumnName <> "__rowid__" Then Fields.list.Add(New Field(Me, col))
        Next
    End Sub

    Default Public ReadOnly Property Item(Index As Object) As Field
        Get
            Return Fields(Index)
        End Get
    End Property

    Public ReadOnly Property EOF As Boolean
        Get
            Return pos >= rows.Count
        End Get
    End Property

    ''' <summary>
    ''' Always the full count of rows read at open; in DAO a dynaset's RecordCount counts only the
    ''' records reached so far until MoveLast.
    ''' </summary>
    Public ReadOnly Property RecordCount As Integer
        Get
            Return rows.Count
        End Get
    End Property

    Public Sub MoveFirst()
        NoCurrentRecordIf(rows.Count = 0)
        pos = 0
    End Sub

    Public Sub MoveLast()
        NoCurrentRecordIf(rows.Count = 0)
        pos = rows.Count - 1
    End Sub

    Public Sub MoveNext()
        NoCurrentRecordIf(EOF)
        pos += 1
    End Sub

    ''' <summary>Criteria in Access's form (Name1='x', SITE_CODE=5), which DataTable reads alike.</summary>
    Public Sub FindFirst(Criteria As String)
        Dim found As DataRow() = table.Select(Criteria)
        _NoMatch = True
        For i As Integer = 0 To rows.Count - 1
            If Array.IndexOf(found, rows(i)) >= 0 Then
                pos = i
                _NoMatch = False
                Exit For
            End If
        Next
    End Sub

    Public Sub Edit()
        NoCurrentRecordIf(EOF)
        buffer = New Dictionary(Of Integer, Object)
        adding = False
    End Sub

    Public Sub AddNew()
        buffer = New Dictionary(Of Integer, Object)
        adding = True
    End Sub

    ''' <summary>
    ''' UpdateType and Force are ignored; each call writes to the table at once.
    ''' </summary>
    Public Sub Update(Optional UpdateType As Integer = UpdateTypeEnum.dbUpdateRegular, Optional Force As Boolean = False)
        If buffer Is Nothing Then Throw New InvalidOperationException("Update or CancelUpdate without AddNew or Edit.")
        If baseTable Is Nothing Then Throw New InvalidOperationException("Database or object is read-only.")
        Dim names As New List(Of String)
        Dim values As New Dictionary(Of String, Object)
        For Each entry In buffer
            names.Add("[" & table.Columns(entry.Key).ColumnName & "]")
            values("p" & values.Count) = entry.Value
        Next
        Dim sql As String
        If adding Then
            sql = If(names.Count = 0, "INSERT INTO [" & baseTable & "] DEFAULT VALUES",
                "INSERT INTO [" & baseTable & "] (" & String.Join(",", names) & ") VALUES (@" & String.Join(",@", values.Keys) & ")")
        Else
            Dim sets As New List(Of String)
            For i As Integer = 0 To names.Count - 1
                sets.Add(names(i) & "=@p" & i)
            Next
            values("id") = rows(pos)("__rowid__")
            sql = "UPDATE [" & baseTable & "] SET " & String.Join(",", sets) & " WHERE rowid=@id"
        End If
        If buffer.Count > 0 OrElse adding Then
            Using cmd As SqliteCommand = db.Command(sql, values)
                cmd.ExecuteNonQuery()
            End Using
        End If
        If adding Then
            ' The new record, with the table's defaults, joins the end of the recordset.
            Using cmd As SqliteCommand = db.Command("SELECT rowid AS __rowid__, * FROM [" & baseTable & "] WHERE rowid=last_insert_rowid()", Nothing)
                Dim added As DataRow = db.Fill(cmd).Rows(0)
                Dim row As DataRow = table.NewRow()
                For Each col As DataColumn In table.Columns
                    If added.Table.Columns.Contains(col.ColumnName) Then row(col.ColumnName) = added(col.ColumnName)
                Next
                table.Rows.Add(row)
                rows.Add(row)
            End Using
        Else
            For Each entry In buffer
                rows(pos)(entry.Key) = If(entry.Value, DBNull.Value)
            Next
        End If
        buffer = Nothing
    End Sub

    Public Sub Delete()
        NoCurrentRecordIf(EOF)
        If baseTable Is Nothing Then Throw New InvalidOperationException("Database or object is read-only.")
        Using cmd As SqliteCommand = db.Command("DELETE FROM [" & baseTable & "] WHERE rowid=@id", New Dictionary(Of String, Object) From {{"id", rows(pos)("__rowid__")}})
            cmd.ExecuteNonQuery()
        End Using
        ' As in DAO, the next MoveNext goes to the record after the deleted one.
        rows.RemoveAt(pos)
        pos -= 1
    End Sub

    ''' <summary>
    ''' Does nothing, so the recordset stays usable after Close, unlike DAO.
    ''' </summary>
    Public Sub Close()
    End Sub

    Friend Property Value(Ordinal As Integer) As Object
        Get
            If buffer IsNot Nothing AndAlso buffer.ContainsKey(Ordinal) Then Return buffer(Ordinal)
            If adding Then Return DBNull.Value
            NoCurrentRecordIf(EOF OrElse pos < 0)
            Return rows(pos)(Ordinal)
        End Get
        Set(value As Object)
            If buffer Is Nothing Then Throw New InvalidOperationException("Update or CancelUpdate without AddNew or Edit.")
            buffer(Ordinal) = value
        End Set
    End Property

    Private Shared Sub NoCurrentRecordIf(Condition As Boolean)
        If Condition Then Throw New InvalidOperationException("No current record.")
    End Sub
End Class

Public Class Fields
    Friend ReadOnly list As New List(Of Field)
    Friend Owner As TableDef                      ' a table's fields: Append adds a column

    Default Public ReadOnly Property Item(Index As Object) As Field
        Get
            If TypeOf Index Is String Then
                For Each f As Field In list
                    If String.Equals(f.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return f
                Next
                Throw New IndexOutOfRangeException("Item not found in this collection: " & CStr(Index))
            End If
            Return list(CInt(Index))
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return list.Count
        End Get
    End Property

    Public Sub Append([Object] As Field)
        If Owner IsNot Nothing Then Owner.AddColumn([Object])
        list.Add([Object])
    End Sub
End Class

Public Class Field
    Private ReadOnly rs As Recordset
    Private ReadOnly ordinal As Integer
    Public Property Name As String
    Public Property Type As DataTypeEnum
    Public Property Size As Integer
    Public Property AllowZeroLength As Boolean
    Public Property DefaultValue As Object
    Public Property Attributes As Integer

    Friend Sub New(rs As Recordset, Column As DataColumn)
        Me.rs = rs
        ordinal = Column.Ordinal
        Name = Column.ColumnName
    End Sub

    Friend Sub New(Name As String, Type As DataTypeEnum, Size As Integer)
        Me.Name = Name
        Me.Type = Type
        Me.Size = Size
    End Sub

    Public Property Value As Object
        Get
            Return rs.Value(ordinal)
        End Get
        Set(value As Object)
            rs.Value(ordinal) = value
        End Set
    End Property

    ''' <summary>
    ''' Name is ignored: any property name gives a wrapper around the field's DefaultValue.
    ''' </summary>
    Public ReadOnly Property Properties(Name As String) As [Property]
        Get
            Return New [Property](Me)
        End Get
    End Property
End Class

''' <summary>A field's property; PREM asks only for "DefaultValue".</summary>
Public Class [Property]
    Private ReadOnly owner As Field

    Friend Sub New(owner As Field)
        Me.owner = owner
    End Sub

    Public Property Value As Object
        Get
            Return owner.DefaultValue
        End Get
        Set(value As Object)
            owner.DefaultValue = value
        End Set
    End Property
End Class

Public Class TableDefs
    Private ReadOnly db As Database
    Private ReadOnly names As New List(Of String)

    Friend Sub New(db As Database)
        Me.db = db
        Using cmd As SqliteCommand = db.Command("SELECT name FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite_%' ORDER BY name", Nothing)
            For Each row As DataRow In db.Fill(cmd).Rows
                names.Add(CStr(row(0)))
            Next
        End Using
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return names.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(Index As Object) As TableDef
        Get
            If TypeOf Index Is String Then
                Dim i As Integer = names.FindIndex(Function(n) String.Equals(n, CStr(Index), StringComparison.OrdinalIgnoreCase))
                If i < 0 Then Throw New IndexOutOfRangeException("Item not found in this collection: " & CStr(Index))
                Return New TableDef(db, names(i))
            End If
            Return New TableDef(db, names(CInt(Index)))
        End Get
    End Property
End Class

Public Class TableDef
    Private ReadOnly db As Database
    Public ReadOnly Property Name As String
    Public ReadOnly Property Fields As New Fields
    Public ReadOnly Property Indexes As New Indexes

    Friend Sub New(db As Database, Name As String)
        Me.db = db
        _Name = Name
        Fields.Owner = Me
        Indexes.Owner = Me
        Using cmd As SqliteCommand = db.Command("PRAGMA table_info([" & Name & "])", Nothing)
            For Each row As DataRow In db.Fill(cmd).Rows
                ' Only the column names are read: Type and Size stay 0 and DefaultValue stays
                ' unset, where DAO reports the column's actual type, size and default.
                Fields.list.Add(New Field(CStr(row("name")), Nothing, 0))
            Next
        End Using
    End Sub

    Public Function CreateField(Name As String, Type As DataTypeEnum, Optional Size As Integer = 0) As Field
        Return New Field(Name, Type, Size)
    End Function

    Public Function CreateIndex(Name As String) As Index
        Return New Index With {.Name = Name}
    End Function

    Friend Sub AddColumn(f As Field)
        ' Size, AllowZeroLength and Attributes are not used, so dbAutoIncrField makes no counter
        ' column, and any type other than dbInteger or dbGUID becomes TEXT.
        Dim sqlType As String = If(f.Type = DataTypeEnum.dbInteger, "SMALLINT", If(f.Type = DataTypeEnum.dbGUID, "GUID", "TEXT"))
        Dim sql As String = "ALTER TABLE [" & Name & "] ADD COLUMN [" & f.Name & "] " & sqlType
        ' A number, or a string in Access's quotes, is a constant default that SQLite takes.
        If TypeOf f.DefaultValue Is Double OrElse TypeOf f.DefaultValue Is Integer Then
            sql &= " DEFAULT " & Convert.ToString(f.DefaultValue, Globalization.CultureInfo.InvariantCulture)
        ElseIf TypeOf f.DefaultValue Is String AndAlso CStr(f.DefaultValue).StartsWith("""") Then
            sql &= " DEFAULT '" & CStr(f.DefaultValue).Trim(""""c).Replace("'", "''") & "'"
        End If
        db.Execute(sql)
    End Sub

    Friend Sub AddIndex(i As Index)
        Dim cols As New List(Of String)
        For Each f As Field In i.Fields.list
            cols.Add("[" & f.Name & "]")
        Next
        ' The index is always made unique and Primary is ignored, so no primary key is created;
        ' the SQLite index takes the table's name joined to the index's.
        db.Execute("CREATE UNIQUE INDEX [" & Name & "_" & i.Name & "] ON [" & Name & "] (" & String.Join(",", cols) & ")")
    End Sub
End Class

Public Class Indexes
    Friend Owner As TableDef

    Public Sub Append([Object] As Index)
        Owner.AddIndex([Object])
    End Sub
End Class

Public Class Index
    Public Property Name As String
    Public Property Primary As Boolean
    Public ReadOnly Property Fields As New Fields

    Public Function CreateField(Name As String, Optional Type As DataTypeEnum = 0) As Field
        Return New Field(Name, Type, 0)
    End Function
End Class

''' <summary>Access's IIF(condition, then, else).</summary>
<SqliteFunction(Name:="IIF", Arguments:=3, FuncType:=FunctionType.Scalar)>
Friend Class IifFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Return If(args(0) IsNot Nothing AndAlso Not IsDBNull(args(0)) AndAlso Convert.ToDouble(args(0)) <> 0, args(1), args(2))
    End Function
End Class

<SqliteFunction(Name:="CDBL", Arguments:=1, FuncType:=FunctionType.Scalar)>
Friend Class CdblFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Return Convert.ToDouble(args(0), Globalization.CultureInfo.InvariantCulture)
    End Function
End Class

''' <summary>Access's CINT: the nearest whole number, halves to even.</summary>
<SqliteFunction(Name:="CINT", Arguments:=1, FuncType:=FunctionType.Scalar)>
Friend Class CintFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        ' Returns a 64-bit whole number with no range check, where Access's CInt overflows outside
        ' the 16-bit Integer range.
        Return CLng(Math.Round(Convert.ToDouble(args(0), Globalization.CultureInfo.InvariantCulture), MidpointRounding.ToEven))
    End Function
End Class

''' <summary>Access's FIRST: the value of the first row of each group.</summary>
<SqliteFunction(Name:="FIRST", Arguments:=1, FuncType:=FunctionType.Aggregate)>
Friend Class FirstFunction
    Inherits SqliteFunction
    Public Overrides Sub [Step](args() As Object, stepNumber As Integer, ByRef contextData As Object)
        If stepNumber = 1 Then contextData = args(0)
    End Sub
    Public Overrides Function Final(contextData As Object) As Object
        Return contextData
    End Function
End Class
