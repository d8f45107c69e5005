' Numbers and prints copies of the active Word document from a small form. A prefix and a
' zero-padded counter are written over the current selection. For each copy the counter advances
' and the document is printed, either whole or only the pages typed into Text1 when Option3 is
' checked. The copy count in Text2 and the scroll bar VScroll1 mirror each other with opposite
' signs, and key filters keep the text boxes numeric.
Imports Word = Microsoft.Office.Interop.Word

Public Class Form2

    ''' <summary>
    ''' The Word that loaded the add-in, as Ribbon1 reaches it.
    ''' </summary>
    Dim wordApp As Word.Application = Globals.ThisAddIn.Application

    ''' <summary>
    ''' Writes the prefix and the start number plus Index into the range, zero-padded to as many
    ''' digits as the start number has, in the chosen colour; the range then covers the number.
    ''' </summary>
    Private Sub WriteNumber(ByVal rng As Word.Range, ByVal Index As Integer)
        ' With prefix "N-", start "007" and Index 2, the value is 9 and the format "000" gives
        ' "N-009". A sum wider than the start text, such as "99" plus 1, prints as "100".
        rng.Text = Combo1.Text & Format(Val(Combo2.Text) + Index, New String("0", Len(Combo2.Text)))
        If Option5.Checked = True Then
            rng.Font.Color = Word.WdColor.wdColorRed
        Else
            rng.Font.Color = Word.WdColor.wdColorBlack
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Writes only the start number, once, without printing.
        WriteNumber(wordApp.Selection.Range, 0)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim rng As Word.Range
        Dim i As Integer
        rng = wordApp.Selection.Range
        ' Each copy's number replaces the one before in the same place.
        For i = 0 To Val(Text2.Text) - 1
            WriteNumber(rng, i)
            If Option3.Checked = True Then
                ' The page list goes to Word as typed, such as "1,3-5".
                wordApp.ActiveDocument.PrintOut(Range:=Word.WdPrintOutRange.wdPrintRangeOfPages, Pages:=Text1.Text)
            Else
                wordApp.ActiveDocument.PrintOut()
            End If
        Next
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub Combo2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo2.SelectedIndexChanged

    End Sub

    Private Sub Combo2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Combo2.KeyPress
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(Keys.Back) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub Option1_CheckedChanged(sender As Object, e As EventArgs) Handles Option1.CheckedChanged, Option3.CheckedChanged
        ' Shared by both option buttons, so Text1 is usable only while Option3 is checked.
        If Option3.Checked = True Then
            Text1.Enabled = True
        Else
            Text1.Enabled = False
        End If
    End Sub

    Private Sub VScroll1_ValueChanged(sender As Object, e As EventArgs) Handles VScroll1.ValueChanged
        ' A scroll value of -4 shows 4 copies, and Text2_TextChanged negates it back.
        Text2.Text = -VScroll1.Value
    End Sub

    Private Sub Text2_TextChanged(sender As Object, e As EventArgs) Handles Text2.TextChanged
        ' Text that cannot compare as a number, or a count outside the scroll bar's range, raises
        ' an error and lands at fin, which resets the count to 1.
        On Error GoTo fin
        If Text2.Text = 0 Or Text2.Text = "" Then
            Text2.Text = 1
        End If
        VScroll1.Value = -Val(Text2.Text)
        Exit Sub
fin:
        Text2.Text = 1
    End Sub

    Private Sub Text1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(Keys.Back) Or e.KeyChar = "," Or e.KeyChar = "-" Then
            ' A comma or hyphen cannot be the first character of the page list.
            If (e.KeyChar = "," Or e.KeyChar = "-") And Text1.Text = "" Then
                e.Handled = True
            Else
                e.Handled = False
            End If
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub Text2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text2.KeyPress
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(Keys.Back) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub
End Class
