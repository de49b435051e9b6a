''' <summary>
''' Queries one display column and one ID column from a table through clsDB, then binds the rows to
''' the combo box so each item shows sField and carries sIDField as its value.
''' </summary>
Public Class clsControl

    Private cdb As clsDB = New clsDB

    Sub FillComboBox(ByVal sTable As String, ByVal sField As String, ByVal sIDField As String, ByRef cb As ComboBox)
        Dim sSql As String = "SELECT " & sField & "," & sIDField & " FROM " & sTable
        Dim dt As DataTable = New DataTable()
        dt = cdb.getDataTable(sSql)
        With cb
            .DataSource = dt
            .DisplayMember = sField
            .ValueMember = sIDField
        End With
    End Sub

End Class
