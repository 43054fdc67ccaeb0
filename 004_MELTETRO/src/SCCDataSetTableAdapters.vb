Namespace SCCDataSetTableAdapters

    ''' <summary>
    ''' Fills one table of SCCDataSet with every row of the database table of the same name. Fill
    ''' opens the connection when it is closed and closes it again afterwards.
    ''' </summary>
    Public MustInherit Class SCCTableAdapter
        Inherits System.ComponentModel.Component

        Public Property Connection As OleDb.OleDbConnection

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Dim bOpened As Boolean = Connection.State <> ConnectionState.Open
            If bOpened Then Connection.Open()
            Dim rdr As OleDb.OleDbDataReader = New OleDb.OleDbCommand("SELECT * FROM " & dataTable.TableName, Connection).ExecuteReader()
            Dim iCount As Integer = 0
            While rdr.Read()
                Dim row As DataRow = dataTable.NewRow()
                For Each col As DataColumn In dataTable.Columns
                    row(col) = rdr(col.ColumnName)
                Next
                dataTable.Rows.Add(row)
                iCount += 1
            End While
            rdr.Close()
            If bOpened Then Connection.Close()
            Return iCount
        End Function
    End Class

    Public Class SCCSachgebieteTableAdapter
        Inherits SCCTableAdapter
    End Class

    Public Class SCCThemenTableAdapter
        Inherits SCCTableAdapter
    End Class

    Public Class SCCLernzieleTableAdapter
        Inherits SCCTableAdapter
    End Class

    Public Class SCCFragenTableAdapter
        Inherits SCCTableAdapter
    End Class

    Public Class SCCAntwortenTableAdapter
        Inherits SCCTableAdapter
    End Class

End Namespace
