' Hosts the main window and any later forms inside a shell with a tab control and a status bar. On
' load the shell styles the tabs by the session's tabbed setting, takes ownership of the main
' window, and fills the status bar from session data and the entry assembly's version. OpenForm
' then gives each later form its own tab, keyed by form name, or shows it as an ordinary window
' when tabbed mode is off. Option Compare Text makes the checks against "frmMain" ignore case.
Option Compare Text

Imports Calritro.View.Common

Public Class frmMainTabbed


#Region " Constructor "


    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
#End Region
#Region "Public Properties"
    ''' <summary>
    ''' Passes straight through to ProgressBar1.Visible, so reads reflect the bar's current state
    ''' and nothing is stored here.
    ''' </summary>
    Public Property ProgressVisible As Boolean
        Get
            Return ProgressBar1.Visible
        End Get
        Set(value As Boolean)
            ProgressBar1.Visible = value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' The main window that mCommon.Main hands in (MainForm) and this shell shows.
    ''' </summary>
    Private ReadOnly Property frmMain As frmMain
        Get
            ' CType throws InvalidCastException if MainForm holds any other form type.
            Return CType(MainForm, frmMain)
        End Get
    End Property

    Private Sub frmMainTabbed_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Starts from an empty tab strip so the only pages are the ones added below or by
        ' OpenForm.
        tcMain.TabPages.Clear()

        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.tcMain.Font = New Font("Tahoma", 9, FontStyle.Regular)
        Me.sbMain.Font = New Font("Tahoma", 9, FontStyle.Regular)
        sbMain.Visible = True

        'otherwise just add the name of the control and close button will be there to close
        If Calritro.View.Common.cSession.isTabbedMain Then
            Me.tcMain.Appearance = TabAppearance.Normal
            Me.tcMain.SizeMode = TabSizeMode.Normal
        Else
            Me.tcMain.Appearance = TabAppearance.FlatButtons
            ' A one-pixel-high fixed item size leaves the tab headers practically invisible, so
            ' the single hosted page looks like a plain window.
            Me.tcMain.ItemSize = New Size(0, 1)
            Me.tcMain.SizeMode = TabSizeMode.Fixed
        End If


        Me.frmMain.CalritroOwner = Me
        Me.frmMain.StartPosition = FormStartPosition.CenterScreen
        Me.frmMain.WindowState = FormWindowState.Maximized

        Me.frmMain.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ' In tabbed mode the main window opens as its own window. Otherwise it is embedded in one
        ' tab named after it, which OnTabClose refuses to close.
        If Calritro.View.Common.cSession.isTabbedMain = True Then

            Me.frmMain.Show()
        Else
            Dim t As New Windows.Forms.TabPage()
            t.Name = Me.frmMain.Name
            t.Text = "main screen"
            t.BackColor = Drawing.Color.Transparent
            tcMain.TabPages.Add(t)
            ' TopLevel must be cleared before a form can be parented to a control, because
            ' WinForms rejects a top-level control as a child.
            Me.frmMain.TopLevel = False
            Me.frmMain.Parent = t

            Me.frmMain.Show()
        End If


        sbMain.Panels(0).Text = Calritro.View.Common.cSession.LogedInSiteName
        sbMain.Panels(1).Text = Calritro.View.Common.cSession.LogedInWorkstationReference
        sbMain.Panels(2).Text = Calritro.View.Common.cSession.UserFullName

        sbMain.Panels(4).Text = String.Format("{0}.{1:0}.{2}.{3}", My.Application.Info.Version.Major,
        My.Application.Info.Version.Minor, My.Application.Info.Version.Build,
        My.Application.Info.Version.Revision)

        sbMain.Panels(4).Text = sbMain.Panels(4).Text & " (" & Calritro.View.Common.cSession.DBVersion & ")"

        AddHandler tcMain.TabClosing, AddressOf Me.OnTabClose
    End Sub

    Public Sub LoadMain()
        Me.frmMain.LoadMain()
    End Sub
    Private bExiting As Boolean
    Private Sub frmMainTabbed_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing this window ends the whole program, including forms shown outside it. Under Mono,
        ' Application.Exit closes this window again: only the first closing exits.
        If bExiting Then Exit Sub
        bExiting = True
        Application.Exit()
    End Sub


    Public Shared Function GetFormByName(ByVal formName As String) As Form
        ' For entry assembly "My App" and formName "frmOrders", this gives "My_App.frmOrders". An
        ' unqualified Type.GetType searches only the calling assembly and mscorlib, and an unknown
        ' name yields Nothing, on which CreateInstance throws ArgumentNullException.
        Dim asmName As String = System.Reflection.Assembly.GetEntryAssembly.GetName.Name.Replace(" ", "_")
        Dim tpe As Type = Type.GetType(asmName & "." & formName)
        Return Activator.CreateInstance(tpe)
    End Function

    ''' <summary>
    ''' Tabs are keyed by form name, so a form whose name is already open only selects the existing
    ''' tab, and the passed instance is never shown.
    ''' </summary>
    Public Sub OpenForm(ByRef frm As Form)

        If cSession.isTabbedMain = True Then
            Dim myTabPage As New TabPage
            myTabPage.Name = frm.Name
            If frm.Name = "frmMain" Then
                myTabPage.Text = "main"
            Else
                myTabPage.Text = frm.Text
            End If
            If Me.tcMain.TabPages.ContainsKey(myTabPage.Name) Then
                Me.tcMain.SelectedIndex = Me.tcMain.TabPages.IndexOfKey(myTabPage.Name)
            Else
                Me.tcMain.TabPages.Add(myTabPage)
                ' The form is made borderless and non-top-level so that it draws as a child inside
                ' the tab page.
                frm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                frm.TopLevel = False
                frm.Parent = myTabPage
                myTabPage.BackColor = Drawing.Color.Transparent
                If cSession.isMaximised Then frm.WindowState = Windows.Forms.FormWindowState.Maximized
                frm.Show()
                Me.tcMain.SelectedTab = myTabPage
            End If
        Else
            If cSession.isMaximised Then frm.WindowState = Windows.Forms.FormWindowState.Maximized
            frm.Show()
        End If

    End Sub
    Sub OnTabClose(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs)
        ' The main window's page can never be closed. Closing any other page disposes its hosted
        ' controls, which for a page from OpenForm is the embedded form.
        If e.TabPage.Name = "frmMain" Then
            e.Cancel = True
        Else
            For Each cntrl As Control In e.TabPage.Controls
                cntrl.Dispose()
            Next
        End If
    End Sub

End Class
