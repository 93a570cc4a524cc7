Namespace ColorRichTextBox

    ''' <summary>
    ''' Colours the SQL keywords of a query box as its text changes. The rest of the text keeps
    ''' the box's own ForeColor. Nothing is done while gQueryClear is set (bClear empties the box).
    ''' </summary>
    Public Class clsColorRichTextBox

        Private WithEvents mBox As RichTextBox
        Private mColorindo As Boolean = False

        Private Shared mCorPalavraChave As Color = Color.Blue
        Private Shared mPalavrasChave As New Regex("\b(select|from|where|and|or|not|null|is|in|like|between|as|on|join|inner|left|right|outer|order|group|by|having|distinct|top|insert|into|values|update|set|delete|create|drop|alter|table|add|column|constraint|primary|key|unique|default|identity|union|all|exists|case|when|then|else|end|asc|desc)\b", RegexOptions.IgnoreCase)

        Public Sub New(ByVal pBox As RichTextBox)
            mBox = pBox
        End Sub

        Private Sub mBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mBox.TextChanged
            If gQueryClear Or mColorindo Then Exit Sub

            mColorindo = True
            Dim lInicio As Integer = mBox.SelectionStart
            Dim lTamanho As Integer = mBox.SelectionLength

            mBox.SelectAll()
            mBox.SelectionColor = mBox.ForeColor
            For Each lPalavra As Match In mPalavrasChave.Matches(mBox.Text)
                mBox.Select(lPalavra.Index, lPalavra.Length)
                mBox.SelectionColor = mCorPalavraChave
            Next

            mBox.Select(lInicio, lTamanho)
            mBox.SelectionColor = mBox.ForeColor
            mColorindo = False
        End Sub

    End Class

End Namespace
