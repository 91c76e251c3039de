Imports System.Reflection
Imports Calritro.View.Common

''' <summary>Helpers the stock, purchasing, product and admin tests share: server tables, form members, message boxes and dialogs.</summary>
Friend Module FormTestHelpers

    Friend Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sBooleans As String = "", Optional ByVal sTexts As String = "") As DataTable
        Dim tbl As DataTable = ds.Tables.Add(sName)
        For Each oKind In {New With {.Names = sIntegers, .Type = GetType(Integer)}, New With {.Names = sBooleans, .Type = GetType(Boolean)}, New With {.Names = sTexts, .Type = GetType(String)}}
            For Each sColumn As String In oKind.Names.Split(","c).Where(Function(c) c <> "")
                tbl.Columns.Add(sColumn, oKind.Type)
            Next
        Next
        tbl.PrimaryKey = {tbl.Columns(0)}
        Return tbl
    End Function

    ''' <summary>The stand-in's own data (data.xml and each data.*.xml beside it) as a test's server starts on it.</summary>
    Friend Function ShippedData() As DataSet
        Return CalritroServices.Server.ReadData(IO.Path.Combine(IO.Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml"))
    End Function

    Friend Function Member(Of T)(ByVal oForm As Form, ByVal sName As String) As T
        Return CType(oForm.GetType().GetProperty(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(oForm), T)
    End Function

    ''' <summary>Answers each message box the screen shows with OK and keeps its text.</summary>
    Friend Function AnswerMessages(ByVal lstMessages As List(Of String)) As Timer
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        Dim fText As FieldInfo = oBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        oBox.DialogResult = DialogResult.OK
                                        oBox.Close()
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    ''' <summary>Runs the check on each timer tick while a modal dialog of the type named is open, once.</summary>
    Friend Function WhenOpen(ByVal sFormName As String, ByVal oAction As Action(Of Form)) As Timer
        Dim oTimer As New Timer With {.Interval = 150}
        Dim iTries As Integer = 0
        AddHandler oTimer.Tick, Sub()
                                    Dim oForm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = sFormName AndAlso f.Visible)
                                    If oForm Is Nothing Then Exit Sub
                                    oTimer.Stop()
                                    ' A form seen before it is filled is tried again; one that never gets there is closed, so the test fails rather than hangs.
                                    Try
                                        oAction(oForm)
                                    Catch ex As Exception When iTries < 20
                                        iTries += 1
                                        oTimer.Start()
                                    Catch ex As Exception
                                        oForm.Close()
                                    End Try
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

End Module
