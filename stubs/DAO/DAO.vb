'-------------------------------------------------------------------------------
' Stand-in for Microsoft's Data Access Objects (DAO), which is COM and can't be had
' here. Only the members that the editor, CerbObjs and SelectTreeDialog call.
' A database is a System.Data DataSet kept as its XML file with its schema;
' DataTable.Select evaluates FindFirst's criteria, and every write reaches the file.
'-------------------------------------------------------------------------------

Public Enum RecordsetTypeEnum
    dbOpenDynaset = 2
End Enum

Public Class DBEngine
    ''' <summary>
    ''' Exclusive and ReadOnly are ignored here: unlike DAO, a database opened read-only still takes
    ''' Update and Delete.
    ''' </summary>
    Public Function OpenDatabase(ByVal Name As String, ByVal Exclusive As Boolean, ByVal [ReadOnly] As Boolean) As Database
        Return New Database(Name)
    End Function
End Class

Public Class Database
    Private ReadOnly mPath As String
    Private ReadOnly mData As New DataSet

    Friend Sub New(ByVal path As String)
        mPath = path
        mData.ReadXml(path, XmlReadMode.ReadSchema)
    End Sub

    Public Function OpenRecordset(ByVal Name As String, ByVal Type As RecordsetTypeEnum) As Recordset
        If Not mData.Tables.Contains(Name) Then Throw New ArgumentException("Table '" & Name & "' is not in " & mPath)
        Return New Recordset(Me, mData.Tables(Name))
    End Function

    Friend Sub Write()
        mData.AcceptChanges()
        mData.WriteXml(mPath, XmlWriteMode.WriteSchema)
    End Sub

    Public Sub Close()
        mData.Dispose()
    End Sub
End Class

Public Class Recordset
    Private ReadOnly mDatabase As Database
    Private ReadOnly mTable As DataTable
    Private mPosition As Integer
    Private mEditRow As DataRow 'the row that AddNew or Edit fills until Update

    Friend Sub New(ByVal db As Database, ByVal table As DataTable)
        mDatabase = db
        mTable = table
    End Sub

    Public ReadOnly Property NoMatch As Boolean

    Public ReadOnly Property EOF As Boolean
        Get
            Return mPosition >= mTable.Rows.Count
        End Get
    End Property

    Public ReadOnly Property Fields(ByVal Name As String) As Field
        Get
            Return New Field(If(mEditRow, mTable.Rows(mPosition)), Name)
        End Get
    End Property

    Public Sub MoveNext()
        mPosition += 1
    End Sub

    Public Sub FindFirst(ByVal Criteria As String)
        Dim found() As DataRow = mTable.Select(Criteria)
        _NoMatch = found.Length = 0
        If Not _NoMatch Then mPosition = mTable.Rows.IndexOf(found(0))
    End Sub

    Public Sub AddNew()
        mEditRow = mTable.NewRow()
    End Sub

    Public Sub Edit()
        mEditRow = mTable.Rows(mPosition)
    End Sub

    Public Sub Update()
        If mEditRow.RowState = DataRowState.Detached Then mTable.Rows.Add(mEditRow)
        mEditRow = Nothing
        mDatabase.Write()
    End Sub

    Public Sub Delete()
        ' Write accepts the change and drops the row, so the next row becomes current; in DAO the
        ' deleted record stays current until a move.
        mTable.Rows(mPosition).Delete()
        mDatabase.Write()
    End Sub

    Public Sub Close()
        mEditRow = Nothing
    End Sub
End Class

Public Class Field
    Private ReadOnly mRow As DataRow
    Private ReadOnly mName As String

    Friend Sub New(ByVal row As DataRow, ByVal name As String)
        mRow = row
        mName = name
    End Sub

    Public Property Value As Object
        Get
            Return mRow(mName)
        End Get
        Set(ByVal value As Object)
            mRow(mName) = value
        End Set
    End Property
End Class
