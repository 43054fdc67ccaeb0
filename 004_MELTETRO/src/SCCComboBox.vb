Friend Class SCCComboBox
    Inherits System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Nach SCC wir in Combobox nicht gescrollt
    ''' </summary>
    ''' <param name="e"></param>
    Protected Overloads Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
        ' Base is not called, so the wheel never changes the selection; Handled stops the wheel
        ' being passed further.
        DirectCast(e, HandledMouseEventArgs).Handled = True
    End Sub

End Class
