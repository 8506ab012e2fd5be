''' <summary>
''' Loads tables from an Access database into the shared DataSet DS and reads them back by table
''' index. FillDataset opens the file through the Jet OLE DB provider and fills one DataTable per
''' TBLsList name, in enum value order. That way DS.Tables(n) lines up with TBLsList value n, and
''' FindRow, ColumnToArray and NumOfRows index tables by the enum. FillDataset has to run before any
''' of them.
''' </summary>
Module mdlDatabase

    ''' <summary>
    ''' Each name must be a table in the database, since FillDataset queries one per name, and each
    ''' value doubles as that table's index in DS.
    ''' </summary>
    Enum TBLsList
        English = 0
        Farsi = 1
        nFAfter = 2
        nFAfterHeh = 3
        NFBefore = 4
        ReplaceEverywhere = 5
        AddSpaceAfter = 6
        Punctuations = 7
        EnglishVocab = 8
    End Enum
    ''' <summary>
    ''' File name passed to GetPropertiesFile, whose result becomes the data source path.
    ''' </summary>
    Dim DBFName As String = "db1.mdb"
    Public DS As New DataSet
    Public DVEnglishVocab As New DataView

    ''' <summary>
    ''' Returns how many rows match the column filter, not a row position; text is lowercased before
    ''' matching, while numbers are used as written.
    ''' </summary>
    Function FindRow(ByVal FindObject As Object, ByVal TableNumber As TBLsList, ByVal ColumName As String) As Integer
        Dim DvRows() As DataRow
        ' Text is quoted, with its own quotes doubled, so it is read as a value and not a column.
        If (Not (IsNumeric(FindObject))) Then
            FindObject = "'" & Replace(FindObject.ToString.ToLower, "'", "''") & "'"
        End If
        DvRows = DS.Tables(TableNumber).Select(ColumName & " = " & FindObject)
        FindRow = DvRows.Length
    End Function
    ''' <summary>
    ''' Copies the named column of each row into a string array. On any error it shows the table,
    ''' column and row, then End stops the whole application.
    ''' </summary>
    Function ColumnToArray(ByVal TableNumber As TBLsList, ByVal ColumnName As String) As String()
        Dim cr As Long
        Dim ColCount As Long
        Dim nf As Long
        Dim Ar() As String = New String() {}

        Try

            nf = NumOfRows(TableNumber)
            ColCount = DS.Tables(TableNumber).Columns.Count

            ReDim Ar(nf - 1)

            For cr = 0 To nf - 1
                Ar(cr) = DS.Tables(TableNumber).Rows(cr).Item(ColumnName)
            Next
        Catch ex As Exception
            ' With no rows sized, as for a missing table, there is no row to name.
            If cr < Ar.Length Then Ar(cr) = DS.Tables(TableNumber).Rows(cr).Item("id")
            MsgBox("Table: " & TableNumber.ToString & "Column: " & ColumnName & " RowNumber: " & cr & " ID: " & If(cr < Ar.Length, Ar(cr), "") & " : " & ex.Message)
            End
        End Try
        ColumnToArray = Ar
    End Function
    ''' <summary>
    ''' Returns the row count of the table, or -1 after showing a message when the lookup fails.
    ''' </summary>
    Function NumOfRows(Optional ByVal TableNumber As TBLsList = TBLsList.English) As Long
        Dim nf As Long
        Try
            nf = DS.Tables(TableNumber).Rows.Count
            NumOfRows = nf
        Catch ex As Exception
            MsgBox(ex.Message)
            NumOfRows = -1
        End Try

    End Function
    Function FillDataset() As Boolean
        Dim odbCon As New System.Data.OleDb.OleDbConnection
        Try
            Dim odbAdapter As System.Data.OleDb.OleDbDataAdapter
            Dim strConnectionString As String
            Dim ConnectionUsed As String
            Dim strDBName As String

            Dim Ar() As String
            Dim TName As String
            strDBName = GetPropertiesFile(DBFName)

            strConnectionString = "PROVIDER=Microsoft.Jet.OLEDB.4.0;"
            ConnectionUsed = "Data Source = " & strDBName
            odbCon.ConnectionString = strConnectionString & ConnectionUsed
            odbCon.Open()

            Dim TblName As String = ""
            ' Enum.GetNames returns names in value order, so the nth table added to DS matches
            ' TBLsList value n.
            Ar = System.Enum.GetNames(GetType(TBLsList))
            For cr As Long = 0 To Ar.Length() - 1
                TName = Ar(cr)
                TblName = "SELECT * FROM " & TName
                odbAdapter = New OleDb.OleDbDataAdapter(TblName, odbCon)
                odbAdapter.Fill(DS, TName)
            Next cr

            odbCon.Close()
            FillDataset = True
        Catch ex As Exception
            ' The connection is closed on the failure path too, and False tells the caller the
            ' tables may be incomplete.
            odbCon.Close()
            MsgBox(ex.Message)
            FillDataset = False
        End Try

    End Function
    ''' <summary>
    ''' Shows the second and third columns of the first row of an "AddressBook" table, which
    ''' FillDataset does not load.
    ''' </summary>
    Sub Alaki()
        Dim HeaderCol As String = DS.Tables("AddressBook").Rows(0).Item(1)
        Dim FirstRow As String = DS.Tables("AddressBook").Rows(0).Item(2)
        MsgBox(HeaderCol & ":" & FirstRow)
        Dim rc = DS.Tables("AddressBook").Rows.Count
        Dim Separate = -1
        MsgBox("Finished for now")
    End Sub

End Module
