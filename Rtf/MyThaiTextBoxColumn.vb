' Grid text column that shows database nulls as empty text, strips one leading asterisk from
' displayed and committed values, and saves an emptied edit box as DBNull.
Option Compare Text

Friend Class MyThaiTextBoxColumn
    Inherits DataGridTextBoxColumn

    Protected Overrides Function GetColumnValueAtRow(ByVal cm As System.Windows.Forms.CurrencyManager, ByVal RowNum As Integer) As Object
        Dim origValue As Object = MyBase.GetColumnValueAtRow(cm, RowNum)

        ' DBNull cells are shown as an empty string.
        If origValue.GetType() Is GetType(DBNull) Then
            Return ""
        End If

        Dim origValueStr As String = origValue.ToString()
        'See if this is a modified record - if yes, remove the '*' at the beginning before displaying
        If Not (origValueStr Is Nothing) AndAlso origValueStr.StartsWith("*") Then
            ' Only the first character is dropped: "*abc" shows as "abc", and "**x" as "*x".
            origValueStr = origValueStr.Substring(1, origValueStr.Length - 1)
        End If

        Return origValueStr
    End Function

    Protected Overrides Function Commit(ByVal cm As System.Windows.Forms.CurrencyManager, ByVal RowNum As Integer) As Boolean
        HideEditBox()
        ' While the text box is still in this mode, the commit reports success without writing any
        ' value.
        If CType(TextBox, DataGridTextBox).IsInEditOrNavigateMode Then
            Return True
        End If

        Dim newValueStr As String

        ' An emptied box writes DBNull, the reverse of the display rule.
        If TextBox.Text = "" Then
            SetColumnValueAtRow(cm, RowNum, DBNull.Value)
        Else
            Try
                newValueStr = TextBox.Text
                If Not (newValueStr Is Nothing) AndAlso newValueStr.StartsWith("*") Then
                    newValueStr = newValueStr.Substring(1, newValueStr.Length - 1)
                End If
            Catch
                Return False
            End Try
            SetColumnValueAtRow(cm, RowNum, newValueStr)
        End If

        ' Both write paths reach EndEdit, but the Catch path returns False before it.
        EndEdit()

        Return True
    End Function

End Class
