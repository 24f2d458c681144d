'-------------------------------------------------------------------------------
' A wireline, read from and written to the wireline table of the database at DataPath
'-------------------------------------------------------------------------------
Public Class WirelineClass
    Private Const Table As String = "wireline"
    'The table's columns beside wlName, named as the properties; -1 stands for a blank value
    Private Shared ReadOnly Columns() As String = {"Conductors", "WLType", "OD", "Weight", "WeightInWater", "Stretch", "Strength",
        "DrumCrushCaution", "DrumCrushWarning", "MaxTemperatureRating", "Editable", "Manufacturer", "Armor", "Strand",
        "Insulation", "Insulation2", "Stainless"}

    Public Property WLName As String
    Public Property Conductors As Short
    Public Property WLType As Single
    Public Property OD As Single
    Public Property Weight As Single
    Public Property WeightInWater As Single
    Public Property Stretch As Single
    Public Property Strength As Single
    Public Property DrumCrushCaution As Single
    Public Property DrumCrushWarning As Single
    Public Property MaxTemperatureRating As Single
    Public Property Editable As Boolean
    Public Property DataPath As String
    Public Property Manufacturer As String
    Public Property Armor As String
    Public Property Strand As String
    Public Property Insulation As String
    Public Property Insulation2 As String
    Public Property Stainless As String

    'Reads the wireline of that name; where there is none, nothing changes
    Public Sub Load(ByVal name As String)
        Dim db As DAO.Database = New DAO.DBEngine().OpenDatabase(DataPath, False, True)
        Dim rst As DAO.Recordset = db.OpenRecordset(Table, DAO.RecordsetTypeEnum.dbOpenDynaset)
        Try
            If MoveTo(rst, name) Then
                WLName = rst.Fields("wlName").Value
                For Each column As String In Columns
                    CallByName(Me, column, CallType.Let, rst.Fields(column).Value)
                Next
            End If
        Finally
            rst.Close()
            db.Close()
        End Try
    End Sub

    'Writes the wireline under WLName, adding its row or replacing the row of that name
    Public Sub Save(ByVal FileName As String, ByVal Options As Integer)
        Dim db As DAO.Database = New DAO.DBEngine().OpenDatabase(DataPath, False, False)
        Dim rst As DAO.Recordset = db.OpenRecordset(Table, DAO.RecordsetTypeEnum.dbOpenDynaset)
        Try
            If MoveTo(rst, WLName) Then rst.Edit() Else rst.AddNew()
            rst.Fields("wlName").Value = WLName
            For Each column As String In Columns
                rst.Fields(column).Value = CallByName(Me, column, CallType.Get)
            Next
            rst.Update()
        Finally
            rst.Close()
            db.Close()
        End Try
    End Sub

    'Moves to the row of that name, found without building criteria text; False where there is none
    Private Shared Function MoveTo(ByVal rst As DAO.Recordset, ByVal name As String) As Boolean
        Do Until rst.EOF
            If rst.Fields("wlName").Value = name Then Return True
            rst.MoveNext()
        Loop
        Return False
    End Function
End Class
