' Shows message boxes whose text is first passed through Common.mCommon.TranslateText with "MSG_"
' as its second argument, while the caption is passed on unchanged. Each Show overload mirrors a
' Windows Forms MessageBox.Show signature and branches on the session flag
' Common.cSession.bMsgBoxOptions. When the flag is True, the box is shown with
' MessageBoxOptions.DefaultDesktopOnly, and overloads that take no icon or default button fill in
' Information and Button1. Otherwise the caller's arguments pass straight through. MsgBox1 does
' the same text translation for the Visual Basic MsgBox function.
Option Compare Text

Imports Calritro.View

Module MessageBox

    Public Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As System.Windows.Forms.MessageBoxButtons, ByVal icon As System.Windows.Forms.MessageBoxIcon) As System.Windows.Forms.DialogResult
        If Common.cSession.bMsgBoxOptions = True Then
            ' The library call carries the Windows.Forms qualifier so it reaches the framework
            ' class rather than a Show overload of this module.
            Return Windows.Forms.MessageBox.Show(Common.mCommon.TranslateText(text, "MSG_"), caption, buttons, icon, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Else
            Return Windows.Forms.MessageBox.Show(Common.mCommon.TranslateText(text, "MSG_"), caption, buttons, icon)
        End If
    End Function

    Public Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As System.Windows.Forms.MessageBoxButtons, ByVal icon As System.Windows.Forms.MessageBoxIcon, ByVal defaultButton As System.Windows.Forms.MessageBoxDefaultButton) As System.Windows.Forms.DialogResult

        If Common.cSession.bMsgBoxOptions = True Then
            Return Windows.Forms.MessageBox.Show(Common.mCommon.TranslateText(text, "MSG_"), caption, buttons, icon, defaultButton, MessageBoxOptions.DefaultDesktopOnly)
        Else
            Return Windows.Forms.MessageBox.Show(Common.mCommon.TranslateText(text, "MSG_"), caption, buttons, icon, defaultButton)

        End If
    End Function

    Public Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As System.Windows.Forms.MessageBoxButtons) As System.Windows.Forms.DialogResult
        If Common.cSession.bMsgBoxOptions = True Then
            ' With the flag set, this overload also shows an Information icon that the unset
            ' branch does not, so the icon depends on the flag.
            Return Windows.Forms.MessageBox.Show(Common.mCommon.TranslateText(text, "MSG_"), caption, buttons, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Else
            Return Windows.Forms.MessageBox.Show(Common.mCommon.TranslateText(text, "MSG_"), caption, buttons)
        End If
    End Function

    Public Function Show(ByVal text As String) As System.Windows.Forms.DialogResult
        If Common.cSession.bMsgBoxOptions = True Then
            ' The caption becomes an empty string and the buttons OK, so both branches show a
            ' single OK button with no caption.
            Return Windows.Forms.MessageBox.Show(Common.mCommon.TranslateText(text, "MSG_"), "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Else
            Return Windows.Forms.MessageBox.Show(Common.mCommon.TranslateText(text, "MSG_"))
        End If
    End Function
    Public Function Show(ByVal text As String, ByVal caption As String) As System.Windows.Forms.DialogResult
        If Common.cSession.bMsgBoxOptions = True Then
            Return Windows.Forms.MessageBox.Show(Common.mCommon.TranslateText(text, "MSG_"), caption, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Else
            Return Windows.Forms.MessageBox.Show(Common.mCommon.TranslateText(text, "MSG_"), caption)
        End If
    End Function
    Public Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As System.Windows.Forms.MessageBoxButtons, ByVal icon As System.Windows.Forms.MessageBoxIcon, ByVal defaultButton As System.Windows.Forms.MessageBoxDefaultButton, ByVal options As System.Windows.Forms.MessageBoxOptions) As System.Windows.Forms.DialogResult
        If Common.cSession.bMsgBoxOptions = True Then
            ' When the flag is True, the caller's options argument is not used; DefaultDesktopOnly
            ' is passed in its place.
            Return Windows.Forms.MessageBox.Show(Common.mCommon.TranslateText(text, "MSG_"), caption, buttons, icon, defaultButton, MessageBoxOptions.DefaultDesktopOnly)
        Else
            Return Windows.Forms.MessageBox.Show(Common.mCommon.TranslateText(text, "MSG_"), caption, buttons, icon, defaultButton, options)
        End If
    End Function
    Public Function MsgBox1(Prompt As Object, Optional Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional Title As Object = Nothing) As MsgBoxResult
        ' Prompt is converted with CStr before translation, so a non-string prompt must be
        ' convertible to a string; Title goes to MsgBox untranslated.
        Return MsgBox(Common.mCommon.TranslateText(CStr(Prompt), "MSG_"), Buttons, Title)
    End Function

End Module
