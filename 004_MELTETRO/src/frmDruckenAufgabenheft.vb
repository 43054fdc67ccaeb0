''' <summary>
''' Shows a print preview of an IAufgabenheft. Assigning Aufgabenheft passes the booklet to the
''' form's own repAufgabenheft and attaches that report's PrintDoc to the preview control. The zoom
''' buttons then scale the preview, and Drucken prints the document the control currently holds.
''' </summary>
Public Class frmDruckenAufgabenheft
    Private m_Aufgabenheft As IAufgabenheft
    Private m_Report As New repAufgabenheft


    Public Property Aufgabenheft() As IAufgabenheft
        Get
            Return m_Aufgabenheft
        End Get
        Set(ByVal value As IAufgabenheft)
            m_Aufgabenheft = value
            ' The report gets the new booklet before its PrintDoc is attached, so each assignment
            ' re-points the preview at the report.
            m_Report.Aufgabenheft = m_Aufgabenheft

            PrintPreviewControl1.Document = m_Report.PrintDoc
        End Set
    End Property

    Private Sub btnZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomIn.Click
        PrintPreviewControl1.Zoom = PrintPreviewControl1.Zoom + 0.1
    End Sub

    Private Sub btnZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomOut.Click
        ' Zoom only shrinks while above 0.2, so it cannot reach zero or go negative. For example,
        ' 0.25 becomes 0.15, and further clicks leave it there.
        If PrintPreviewControl1.Zoom > 0.2 Then
            PrintPreviewControl1.Zoom = PrintPreviewControl1.Zoom - 0.1
        End If
    End Sub


    Private Sub btnDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrucken.Click
        PrintPreviewControl1.Document.Print()
    End Sub

    Private Sub MenDateiSchlieszen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenDateiSchlieszen.Click
        Me.Close()
    End Sub
End Class
