' A find dialog searches a RichTextBox handed in at construction and steps through its matches one
' click at a time. The OK button passes the trimmed search string to FindText. FindText picks one
' RichTextBox.Find call from the three check boxes (up, match case, whole word) and from
' mLastSearch, the position a repeat search resumes from. A hit is selected in the box and moves
' mLastSearch past it, or to its start when searching up; a miss resets mLastSearch to 0, so the
' next click starts over. Option Compare Text makes the file's = and <> string comparisons ignore
' case.
Option Compare Text

Partial Public Class frmSearchTest
    ''' <summary>
    ''' The box being searched, read and selected by every FindText call; only the constructor sets
    ''' it.
    ''' </summary>
    Dim mRichTextBox As RichTextBox
    ''' <summary>
    ''' Where the next search resumes: the end of the last match going down, its start going up.
    ''' Zero also means no previous search, so a hit that leaves it at 0 makes the next click search
    ''' the whole text again.
    ''' </summary>
    Dim mLastSearch As Integer = 0
    Public Sub New(ByRef RichTextBox As RichTextBox)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.mRichTextBox = RichTextBox
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Any exception from closing is swallowed, so the click never surfaces an error.
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' A string of only spaces passes this length test but trims to empty, and FindText
            ' then does nothing and returns False. The result is ignored here; the selection in
            ' the box is the only feedback.
            If Me.txtSearchstr.Text.Length > 0 Then Me.FindText(Me.txtSearchstr.Text.Trim)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns True when a match was selected. Each call runs exactly one of the eight check-box
    ''' combinations, each in a fresh form (mLastSearch = 0, whole text) and a resume form (from
    ''' mLastSearch downward, or within 0 to mLastSearch upward). Combinations that pair whole word
    ''' with another option test word ends by hand and call FindText again to skip a rejected hit.
    ''' </summary>
    Public Function FindText(ByVal text As String) As Boolean

        Try
            Dim Result As Boolean = False
            Dim FirstChar As Integer
            If text.Length > 0 Then

                ' -1 is what Find returns on a miss, so it stays as the no-match value when the
                ' chosen branch finds nothing.
                FirstChar = -1

                If mLastSearch = 0 Then
                    If Me.chkSearchUp.Checked = False And Me.chkMatchCase.Checked = False And Me.chkMatchWholeWord.Checked = False Then
                        ' Example in "abc abc" for "abc": a fresh call finds 0 and the final block
                        ' sets mLastSearch to 3; the next call finds 4 and sets it to 7; the third
                        ' gets -1, which resets mLastSearch to 0.
                        FirstChar = mRichTextBox.Find(text, RichTextBoxFinds.None)
                    End If
                Else
                    If Me.chkSearchUp.Checked = False And Me.chkMatchCase.Checked = False And Me.chkMatchWholeWord.Checked = False Then
                        FirstChar = mRichTextBox.Find(text, Me.mLastSearch, RichTextBoxFinds.None)
                    End If
                End If

                If mLastSearch = 0 Then
                    If Me.chkSearchUp.Checked = True And Me.chkMatchCase.Checked = False And Me.chkMatchWholeWord.Checked = False Then
                        FirstChar = mRichTextBox.Find(text, RichTextBoxFinds.Reverse)
                    End If
                Else
                    If Me.chkSearchUp.Checked = True And Me.chkMatchCase.Checked = False And Me.chkMatchWholeWord.Checked = False Then
                        ' Reverse within 0 to mLastSearch yields the last match lying before the
                        ' start of the previous one.
                        FirstChar = mRichTextBox.Find(text, 0, Me.mLastSearch, RichTextBoxFinds.Reverse)
                    End If
                End If

                If mLastSearch = 0 Then
                    If Me.chkSearchUp.Checked = False And Me.chkMatchCase.Checked = True And Me.chkMatchWholeWord.Checked = False Then
                        FirstChar = mRichTextBox.Find(text, RichTextBoxFinds.MatchCase)
                    End If
                Else
                    If Me.chkSearchUp.Checked = False And Me.chkMatchCase.Checked = True And Me.chkMatchWholeWord.Checked = False Then
                        FirstChar = mRichTextBox.Find(text, Me.mLastSearch, RichTextBoxFinds.MatchCase)
                    End If
                End If

                If mLastSearch = 0 Then
                    If Me.chkSearchUp.Checked = False And Me.chkMatchCase.Checked = False And Me.chkMatchWholeWord.Checked = True Then
                        FirstChar = mRichTextBox.Find(text, RichTextBoxFinds.WholeWord)
                    End If
                Else
                    If Me.chkSearchUp.Checked = False And Me.chkMatchCase.Checked = False And Me.chkMatchWholeWord.Checked = True Then
                        FirstChar = mRichTextBox.Find(text, Me.mLastSearch, RichTextBoxFinds.WholeWord)
                    End If
                End If

                If mLastSearch = 0 Then
                    If Me.chkSearchUp.Checked = True And Me.chkMatchCase.Checked = True And Me.chkMatchWholeWord.Checked = False Then
                        FirstChar = mRichTextBox.Find(text, RichTextBoxFinds.Reverse Or RichTextBoxFinds.MatchCase)
                        mRichTextBox.Select(FirstChar, text.Length)
                        ' Under Option Compare Text this comparison ignores case, so it only
                        ' differs when the selected characters differ beyond case. In that case
                        ' mLastSearch moves one match length before the hit and the search reruns.
                        ' The rerun's result is discarded, and this call goes on with its own
                        ' FirstChar.
                        If text <> mRichTextBox.SelectedText Then
                            mLastSearch = FirstChar - text.Length
                            FindText(text)
                        End If
                    End If
                Else
                    If Me.chkSearchUp.Checked = True And Me.chkMatchCase.Checked = True And Me.chkMatchWholeWord.Checked = False Then
                        FirstChar = mRichTextBox.Find(text, 0, Me.mLastSearch, RichTextBoxFinds.Reverse Or RichTextBoxFinds.MatchCase)
                        mRichTextBox.Select(FirstChar, text.Length)
                        If text <> mRichTextBox.SelectedText Then
                            mLastSearch = FirstChar - text.Length
                            FindText(text)
                        End If
                    End If
                End If

                If mLastSearch = 0 Then
                    If Me.chkSearchUp.Checked = True And Me.chkMatchCase.Checked = False And Me.chkMatchWholeWord.Checked = True Then
                        FirstChar = mRichTextBox.Find(text, RichTextBoxFinds.Reverse)
                        ' The character checked is the one after the match: for a 3-character
                        ' match at 5 it is index 8, and the end of the text counts as a space. If
                        ' it is not a space, the search goes on before the match (up to 5) and
                        ' gives its result; a match at 0 has nothing before it and is not found.
                        mRichTextBox.Select(FirstChar + text.Length, 1)
                        If FirstChar >= 0 And mRichTextBox.SelectedText <> " " And mRichTextBox.SelectedText <> "" Then
                            mLastSearch = FirstChar
                            Return FirstChar > 0 AndAlso FindText(text)
                        End If
                    End If
                Else
                    If Me.chkSearchUp.Checked = True And Me.chkMatchCase.Checked = False And Me.chkMatchWholeWord.Checked = True Then
                        ' Same word-end test as the fresh case above, but searching only 0 to
                        ' mLastSearch.
                        FirstChar = mRichTextBox.Find(text, 0, Me.mLastSearch, RichTextBoxFinds.Reverse)
                        mRichTextBox.Select(FirstChar + text.Length, 1)
                        If FirstChar >= 0 And mRichTextBox.SelectedText <> " " And mRichTextBox.SelectedText <> "" Then
                            mLastSearch = FirstChar
                            Return FirstChar > 0 AndAlso FindText(text)
                        End If
                    End If
                End If

                If mLastSearch = 0 Then
                    If Me.chkSearchUp.Checked = False And Me.chkMatchCase.Checked = True And Me.chkMatchWholeWord.Checked = True Then
                        FirstChar = mRichTextBox.Find(text, RichTextBoxFinds.MatchCase)
                        mRichTextBox.Select(FirstChar + text.Length, 1)
                        ' Only the character after the hit is tested. In "cat catalog", after the
                        ' first hit (mLastSearch 3), Find gives 4 and the character at 7 is "a".
                        ' mLastSearch then becomes 7, and the rerun finds nothing, resets
                        ' mLastSearch and returns False.
                        If FirstChar >= 0 And mRichTextBox.SelectedText <> " " And mRichTextBox.SelectedText <> "" Then
                            mLastSearch = FirstChar + text.Length
                            Return FindText(text)
                        End If
                    End If
                Else
                    If Me.chkSearchUp.Checked = False And Me.chkMatchCase.Checked = True And Me.chkMatchWholeWord.Checked = True Then
                        FirstChar = mRichTextBox.Find(text, Me.mLastSearch, RichTextBoxFinds.MatchCase)
                        mRichTextBox.Select(FirstChar + text.Length, 1)
                        If FirstChar >= 0 And mRichTextBox.SelectedText <> " " And mRichTextBox.SelectedText <> "" Then
                            mLastSearch = FirstChar + text.Length
                            Return FindText(text)
                        End If
                    End If
                End If

                If mLastSearch = 0 Then
                    If Me.chkSearchUp.Checked = True And Me.chkMatchCase.Checked = True And Me.chkMatchWholeWord.Checked = True Then
                        FirstChar = mRichTextBox.Find(text, RichTextBoxFinds.Reverse Or RichTextBoxFinds.MatchCase)
                        mRichTextBox.Select(FirstChar + text.Length, 1)
                        If FirstChar >= 0 And mRichTextBox.SelectedText <> " " And mRichTextBox.SelectedText <> "" Then
                            mLastSearch = FirstChar
                            Return FirstChar > 0 AndAlso FindText(text)
                        End If
                        ' Reached when the word test passed or nothing was found; the hit is then
                        ' reselected and compared with text as in the up-and-match-case branch.
                        mRichTextBox.Select(0, 0)
                        mRichTextBox.Select(FirstChar, text.Length)
                        If text <> mRichTextBox.SelectedText Then
                            mLastSearch = FirstChar - text.Length
                            FindText(text)
                        End If
                    End If
                Else
                    If Me.chkSearchUp.Checked = True And Me.chkMatchCase.Checked = True And Me.chkMatchWholeWord.Checked = True Then
                        FirstChar = mRichTextBox.Find(text, 0, Me.mLastSearch, RichTextBoxFinds.Reverse Or RichTextBoxFinds.MatchCase)
                        mRichTextBox.Select(FirstChar + text.Length, 1)
                        If FirstChar >= 0 And mRichTextBox.SelectedText <> " " And mRichTextBox.SelectedText <> "" Then
                            mLastSearch = FirstChar
                            Return FirstChar > 0 AndAlso FindText(text)
                        End If
                        mRichTextBox.Select(0, 0)
                        mRichTextBox.Select(FirstChar, text.Length)
                        If text <> mRichTextBox.SelectedText Then
                            mLastSearch = FirstChar - text.Length
                            FindText(text)
                        End If
                    End If
                End If

                If FirstChar >= 0 Then
                    With mRichTextBox
                        ' The box is focused before the match is selected, and focus then goes to
                        ' SalestarOwner.
                        .Select()
                        .Select(FirstChar, text.Length)
                        ' Up stores the match start, which ends the next reverse range; down
                        ' stores the match end, where the next forward search begins.
                        If Me.chkSearchUp.Checked = True Then
                            Me.mLastSearch = FirstChar
                        Else
                            Me.mLastSearch = FirstChar + text.Length
                        End If
                        Me.SalestarOwner.Select()
                    End With
                    Result = True
                ElseIf FirstChar = -1 Then
                    ' A miss resets the position, so the next click starts a fresh whole-text
                    ' search, wrapping around.
                    Me.mLastSearch = 0
                End If
            End If


            ' An exception anywhere above is caught below, and the function then returns False.
            FindText = Result
        Catch ex As Exception

        End Try
    End Function
End Class
