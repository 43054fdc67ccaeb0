' Extends the typed dataset so it can be built from a connection string and loaded in one step,
' and adds a lookup of answer rows by question number.
Partial Class SCCDataSet
    Partial Class SCCThemenDataTable

        Private Sub SCCThemenDataTable_SCCThemenRowChanging(ByVal sender As System.Object, ByVal e As MELTETRO.SCCDataSet.SCCThemenRowChangeEvent) Handles Me.SCCThemenRowChanging

        End Sub

    End Class

    Private cn As OleDb.OleDbConnection

    Sub New(ByVal cnStr As String)

        ' Runs the parameterless constructor first, so the typed tables exist before any Fill
        ' writes into them.
        MyClass.New()

        Me.cn = New OleDb.OleDbConnection(cnStr)

        ' Each adapter borrows the one shared connection and fills its table in this fixed order.
        Using da As New SCCDataSetTableAdapters.SCCSachgebieteTableAdapter
            da.Connection = Me.cn
            da.Fill(Me.SCCSachgebiete)
        End Using
        Using da As New SCCDataSetTableAdapters.SCCThemenTableAdapter
            da.Connection = Me.cn
            da.Fill(Me.SCCThemen)
        End Using
        Using da As New SCCDataSetTableAdapters.SCCLernzieleTableAdapter
            da.Connection = Me.cn
            da.Fill(Me.SCCLernziele)
        End Using
        Using da As New SCCDataSetTableAdapters.SCCFragenTableAdapter
            da.Connection = Me.cn
            da.Fill(Me.SCCFragen)
        End Using
        Using da As New SCCDataSetTableAdapters.SCCAntwortenTableAdapter
            da.Connection = Me.cn
            da.Fill(Me.SCCAntworten)
        End Using

    End Sub

    Partial Class SCCAntwortenDataTable

        Public Function FindByFrageNr(ByVal FrageNr As Integer) As SCCAntwortenRow()
            ' Builds a filter such as "FrageNr=12" for DataTable.Select and returns the matches as
            ' typed rows, or an empty array when none match.
            Return CType(Me.Select("FrageNr=" & CStr(FrageNr)), SCCAntwortenRow())
        End Function

    End Class

End Class
