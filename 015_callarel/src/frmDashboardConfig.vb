' Edits the owning dashboard's display settings (colours, refresh intervals, captions, site and
' sort order) and keeps them under one current-user registry key. Load binds the two combo lists,
' then fills the controls from the registry, using the owner's fields wherever a value is missing.
' OK validates, writes every control back, then closes. Restore copies the owner's defaults into
' the controls and saves them at once. The owner's mbConfigChanged flag is cleared on load and set
' after each full save, so the owner sees a change only after a save. Option Compare Text makes
' the button-name tests below case-insensitive.
Option Compare Text

Imports Calritro.View.Common.mCommon

Public Class frmDashboardConfig

    ''' <summary>
    ''' Set in Load and read by nearly every method, so none of them may run before Load.
    ''' </summary>
    Private ofrmOwner As frmDashboard

    ''' <summary>
    ''' Hands out the owner's lookup DataSet; it works only after Load has set ofrmOwner, and
    ''' BindLookups is the first to read it.
    ''' </summary>
    Public ReadOnly Property mdsLookups() As DataSet
        Get
            Return ofrmOwner.mdsLookups
        End Get
    End Property

    Private Sub frmReceiveAdvancedOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' Clearing the flag here means a save from an earlier opening of this dialog does not
            ' count for this one.
            ofrmOwner = Me.SalestarOwner
            ofrmOwner.mbConfigChanged = False

            ' Must run before the registry read, because that read sets SelectedValue on both
            ' combos, and a value can only be matched once their data sources are bound.
            BindLookups()
            GetConfigurationFromRegistry()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Try

            Me.Close()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try

            If Not ValidateInputs() Then Exit Sub
            ' SetConfigurationFromRegistry sets the owner flag only after its last write. If a
            ' write throws, its own handler shows the message, the flag stays False and the next
            ' line keeps the dialog open.
            SetConfigurationFromRegistry()
            If Not ofrmOwner.mbConfigChanged Then Exit Sub
            Me.Close()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Shared by all nine colour buttons. The sender's Name picks the swatch textbox whose
    ''' BackColor is shown and whose Tag holds the ARGB integer that is saved.
    ''' </summary>
    Private Sub btnTopHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTopHeader.Click, btnTopDetail.Click, btnBottomDetail.Click, btnToday.Click, btnAlternative2.Click, btnAlternative1.Click, btnTodayFontColour.Click, btnHeaderFontColour.Click, btnDetailFontColour.Click

        Try
            Dim btnName As String = CType(sender, Button).Name.ToString()
            Dim tmpColour As Color
            If btnName = "btnTopHeader" Then
                tmpColour = txtTopHeader.BackColor
            ElseIf btnName = "btnTopDetail" Then
                tmpColour = txtTopDetail.BackColor
            ElseIf btnName = "btnBottomDetail" Then
                tmpColour = txtBottomDetail.BackColor
            ElseIf btnName = "btnToday" Then
                tmpColour = txtToday.BackColor
            ElseIf btnName = "btnAlternative1" Then
                tmpColour = txtAlternative1.BackColor
            ElseIf btnName = "btnAlternative2" Then
                tmpColour = txtAlternative2.BackColor
            ElseIf btnName = "btnHeaderFontColour" Then
                tmpColour = txtHeaderFontColour.BackColor
            ElseIf btnName = "btnDetailFontColour" Then
                tmpColour = txtDetailFontColour.BackColor
            ElseIf btnName = "btnTodayFontColour" Then
                tmpColour = txtTodayFontColour.BackColor
            End If

            Dim objColourDialog As New ColorDialog
            ' Starting the dialog on the swatch's current colour makes the unconditional
            ' write-back below leave it as it was if nothing new is picked.
            objColourDialog.Color = tmpColour
            objColourDialog.FullOpen = True
            objColourDialog.ShowDialog()

            btnName = CType(sender, Button).Name.ToString()
            If ((btnName = "btnTopHeader")) Then
                txtTopHeader.BackColor = objColourDialog.Color
                ' Tag, not BackColor, is what SetConfigurationFromRegistry saves. For example,
                ' pure red gives ToArgb = -65536 (alpha and red bytes 255, green and blue 0).
                txtTopHeader.Tag = objColourDialog.Color.ToArgb.ToString()
            ElseIf ((btnName = "btnTopDetail")) Then
                txtTopDetail.BackColor = objColourDialog.Color
                txtTopDetail.Tag = objColourDialog.Color.ToArgb
            ElseIf ((btnName = "btnBottomDetail")) Then
                txtBottomDetail.BackColor = objColourDialog.Color
                txtBottomDetail.Tag = objColourDialog.Color.ToArgb
            ElseIf ((btnName = "btnToday")) Then
                txtToday.BackColor = objColourDialog.Color
                txtToday.Tag = objColourDialog.Color.ToArgb
            ElseIf ((btnName = "btnAlternative1")) Then
                txtAlternative1.BackColor = objColourDialog.Color
                txtAlternative1.Tag = objColourDialog.Color.ToArgb
            ElseIf ((btnName = "btnAlternative2")) Then
                txtAlternative2.BackColor = objColourDialog.Color
                txtAlternative2.Tag = objColourDialog.Color.ToArgb
            ElseIf ((btnName = "btnHeaderFontColour")) Then
                txtHeaderFontColour.BackColor = objColourDialog.Color
                txtHeaderFontColour.Tag = objColourDialog.Color.ToArgb
            ElseIf ((btnName = "btnDetailFontColour")) Then
                txtDetailFontColour.BackColor = objColourDialog.Color
                txtDetailFontColour.Tag = objColourDialog.Color.ToArgb
            ElseIf ((btnName = "btnTodayFontColour")) Then
                txtTodayFontColour.BackColor = objColourDialog.Color
                txtTodayFontColour.Tag = objColourDialog.Color.ToArgb
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click

        Try
            ' The order matters: the owner's SetDefaultConfiguration runs first,
            ' RestoreDefaultConfiguration then copies the owner's fields into the controls, and
            ' the save writes them over the stored key. The flag is set again explicitly before
            ' closing.
            If MessageBox.Show("Are you sure you want to restore default configuration?", "salestar connect", Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ofrmOwner.SetDefaultConfiguration()
                RestoreDefaultConfiguration()
                SetConfigurationFromRegistry()
                ofrmOwner.mbConfigChanged = True
                Me.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub txtRefreshTime_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefreshTime.KeyPress, txtPageRefreshTime.KeyPress
        Try
            ' Setting Handled to True drops the keystroke, so only digits and backspace (character
            ' code 8) reach either refresh box.
            e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtBottomGridCaption_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBottomGridCaption.KeyPress, txtTopGridCaption.KeyPress
        Try
            ' Letters are turned to upper case as they are typed, so both grid captions are kept
            ' in capitals; other characters pass unchanged.
            If Char.IsLetter(e.KeyChar) Then e.KeyChar = Char.ToUpper(e.KeyChar)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub GetConfigurationFromRegistry()
        Try

            Dim RegistryRoot As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser
            ' The key is under HKEY_CURRENT_USER, so each Windows user has separate settings. It
            ' is opened writable and created on first use, so later GetValue calls never hit a
            ' missing key.
            Dim RegistryKey As Microsoft.Win32.RegistryKey = RegistryRoot.OpenSubKey("SOFTWARE\VB and VBA Program Settings\salestar\DashboardConfiguration", True)

            If RegistryKey Is Nothing Then RegistryKey = RegistryRoot.CreateSubKey("SOFTWARE\VB and VBA Program Settings\salestar\DashboardConfiguration")

            ' Each GetValue falls back to the owner's matching field when the value name is
            ' absent. Stored values come back as strings, and late binding converts them to the
            ' Integer that Color.FromArgb needs.
            txtTopHeader.BackColor = Color.FromArgb(RegistryKey.GetValue("TopHeaderBackground", ofrmOwner.ctHeaderBackGround.ToArgb()))
            txtTopDetail.BackColor = Color.FromArgb(RegistryKey.GetValue("TopRowBackground", ofrmOwner.ctDetailBackGround.ToArgb()))
            txtBottomDetail.BackColor = Color.FromArgb(RegistryKey.GetValue("BottomRowBackground", ofrmOwner.coDetailBackGround.ToArgb()))
            txtToday.BackColor = Color.FromArgb(RegistryKey.GetValue("TodayBackground", ofrmOwner.cTodayBackGround.ToArgb()))
            txtAlternative1.BackColor = Color.FromArgb(RegistryKey.GetValue("AlternativeBackground1", ofrmOwner.cAlternativeBackGround1.ToArgb()))
            txtAlternative2.BackColor = Color.FromArgb(RegistryKey.GetValue("AlternativeBackground2", ofrmOwner.cAlternativeBackGround2.ToArgb()))

            ' The Tags are filled from the same value names, so a swatch the user never touches is
            ' saved back exactly as it was read.
            txtTopHeader.Tag = RegistryKey.GetValue("TopHeaderBackground", ofrmOwner.ctHeaderBackGround.ToArgb().ToString())
            txtTopDetail.Tag = RegistryKey.GetValue("TopRowBackground", ofrmOwner.ctDetailBackGround.ToArgb().ToString())
            txtBottomDetail.Tag = RegistryKey.GetValue("BottomRowBackground", ofrmOwner.coDetailBackGround.ToArgb().ToString())
            txtToday.Tag = RegistryKey.GetValue("TodayBackground", ofrmOwner.cTodayBackGround.ToArgb().ToString())
            txtAlternative1.Tag = RegistryKey.GetValue("AlternativeBackground1", ofrmOwner.cAlternativeBackGround1.ToArgb().ToString())
            txtAlternative2.Tag = RegistryKey.GetValue("AlternativeBackground2", ofrmOwner.cAlternativeBackGround2.ToArgb().ToString())

            ' Refresh times, checkboxes and captions use the same fallback. SetValue stores the
            ' Booleans as text such as "True", which converts back when assigned to Checked.
            txtRefreshTime.Text = RegistryKey.GetValue("RefreshTime", ofrmOwner.miRefreshAll)
            txtPageRefreshTime.Text = RegistryKey.GetValue("PageRefreshTime", ofrmOwner.miRefreshDetails)
            chkShowWeekend.Checked = RegistryKey.GetValue("ShowWeekend", ofrmOwner.mbShowWeekEnd)
            chkShowGP.Checked = RegistryKey.GetValue("ShowGP", ofrmOwner.mbShowGP)
            txtTodayFontColour.BackColor = Color.FromArgb(RegistryKey.GetValue("TodayFontColour", ofrmOwner.cFontColorToday.ToArgb()))
            txtHeaderFontColour.BackColor = Color.FromArgb(RegistryKey.GetValue("HeaderFontColour", ofrmOwner.cFontColorHeader.ToArgb()))
            txtDetailFontColour.BackColor = Color.FromArgb(RegistryKey.GetValue("DetailFontColour", ofrmOwner.cFontColorDetail.ToArgb()))
            txtTodayFontColour.Tag = RegistryKey.GetValue("TodayFontColour", ofrmOwner.cFontColorToday.ToArgb().ToString())
            txtHeaderFontColour.Tag = RegistryKey.GetValue("HeaderFontColour", ofrmOwner.cFontColorHeader.ToArgb().ToString())
            txtDetailFontColour.Tag = RegistryKey.GetValue("DetailFontColour", ofrmOwner.cFontColorDetail.ToArgb().ToString())

            txtTopGridCaption.Text = RegistryKey.GetValue("TopGridCaption", ofrmOwner.msTopGridCaption)
            txtBottomGridCaption.Text = RegistryKey.GetValue("BottomGridCaption", ofrmOwner.msBottomGridCaption)

            ' If the stored ID matches no row in the bound list, the combo's selection is not
            ' changed to it.
            cmbSite.SelectedValue = RegistryKey.GetValue("SiteID", ofrmOwner.miSiteID)
            cmbSortBy.SelectedValue = RegistryKey.GetValue("SortBy", ofrmOwner.mSortBy)
            ' Close runs only on success; an exception jumps past it to the handler.
            RegistryKey.Close()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub SetConfigurationFromRegistry()
        Try

            Dim RegistryRoot As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser
            Dim RegistryKey As Microsoft.Win32.RegistryKey = RegistryRoot.OpenSubKey("SOFTWARE\VB and VBA Program Settings\salestar\DashboardConfiguration", True)

            If RegistryKey Is Nothing Then RegistryKey = RegistryRoot.CreateSubKey("SOFTWARE\VB and VBA Program Settings\salestar\DashboardConfiguration")

            ' Colours are written from the Tags (ARGB integers), not from BackColor, so they match
            ' what GetConfigurationFromRegistry reads back.
            RegistryKey.SetValue("TopHeaderBackground", txtTopHeader.Tag)
            RegistryKey.SetValue("TopRowBackground", txtTopDetail.Tag)
            RegistryKey.SetValue("BottomRowBackground", txtBottomDetail.Tag)
            RegistryKey.SetValue("TodayBackground", txtToday.Tag)
            ' The two alternative colours are also written under the value names GPBackground and
            ' ConnectionBackground, besides their own names below.
            RegistryKey.SetValue("GPBackground", txtAlternative1.Tag)
            RegistryKey.SetValue("ConnectionBackground", txtAlternative2.Tag)
            RegistryKey.SetValue("AlternativeBackground1", txtAlternative1.Tag)
            RegistryKey.SetValue("AlternativeBackground2", txtAlternative2.Tag)
            RegistryKey.SetValue("TodayFontColour", txtTodayFontColour.Tag)
            RegistryKey.SetValue("HeaderFontColour", txtHeaderFontColour.Tag)
            RegistryKey.SetValue("DetailFontColour", txtDetailFontColour.Tag)


            RegistryKey.SetValue("RefreshTime", txtRefreshTime.Text)
            RegistryKey.SetValue("PageRefreshTime", txtPageRefreshTime.Text)
            RegistryKey.SetValue("ShowWeekend", chkShowWeekend.Checked)
            RegistryKey.SetValue("ShowGP", chkShowGP.Checked)

            RegistryKey.SetValue("TopGridCaption", txtTopGridCaption.Text)
            RegistryKey.SetValue("BottomGridCaption", txtBottomGridCaption.Text)

            ' SelectedValue is the ValueMember of the chosen row: SiteID, with 0 for the inserted
            ' All row, and 0 or 1 for the sort order.
            RegistryKey.SetValue("SiteID", cmbSite.SelectedValue)
            RegistryKey.SetValue("SortBy", cmbSortBy.SelectedValue)
            RegistryKey.Close()

            ' Set only once every write above has succeeded; btnOK_Click uses it to decide whether
            ' to close.
            ofrmOwner.mbConfigChanged = True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors GetConfigurationFromRegistry but takes every value straight from the owner's fields,
    ''' without reading the registry, so the controls show those values before btnRestore_Click
    ''' saves them.
    ''' </summary>
    Private Sub RestoreDefaultConfiguration()
        Try

            txtTopHeader.BackColor = Color.FromArgb(ofrmOwner.ctHeaderBackGround.ToArgb())
            txtTopDetail.BackColor = Color.FromArgb(ofrmOwner.ctDetailBackGround.ToArgb())
            txtBottomDetail.BackColor = Color.FromArgb(ofrmOwner.coDetailBackGround.ToArgb())
            txtToday.BackColor = Color.FromArgb(ofrmOwner.cTodayBackGround.ToArgb())
            txtAlternative1.BackColor = Color.FromArgb(ofrmOwner.cAlternativeBackGround1.ToArgb())
            txtAlternative2.BackColor = Color.FromArgb(ofrmOwner.cAlternativeBackGround2.ToArgb())
            txtTodayFontColour.BackColor = Color.FromArgb(ofrmOwner.cFontColorToday.ToArgb())
            txtHeaderFontColour.BackColor = Color.FromArgb(ofrmOwner.cFontColorHeader.ToArgb())
            txtDetailFontColour.BackColor = Color.FromArgb(ofrmOwner.cFontColorDetail.ToArgb())

            ' Tags must be reset together with BackColor, because the following save writes the
            ' Tags and not the colours.
            txtTopHeader.Tag = ofrmOwner.ctHeaderBackGround.ToArgb().ToString()
            txtTopDetail.Tag = ofrmOwner.ctDetailBackGround.ToArgb().ToString()
            txtBottomDetail.Tag = ofrmOwner.coDetailBackGround.ToArgb().ToString()
            txtToday.Tag = ofrmOwner.cTodayBackGround.ToArgb().ToString()
            txtAlternative1.Tag = ofrmOwner.cAlternativeBackGround1.ToArgb().ToString()
            txtAlternative2.Tag = ofrmOwner.cAlternativeBackGround2.ToArgb().ToString()
            txtTodayFontColour.Tag = ofrmOwner.cFontColorToday.ToArgb().ToString()
            txtHeaderFontColour.Tag = ofrmOwner.cFontColorHeader.ToArgb().ToString()
            txtDetailFontColour.Tag = ofrmOwner.cFontColorDetail.ToArgb().ToString()

            txtRefreshTime.Text = ofrmOwner.miRefreshAll
            txtPageRefreshTime.Text = ofrmOwner.miRefreshDetails
            chkShowWeekend.Checked = ofrmOwner.mbShowWeekEnd
            chkShowGP.Checked = ofrmOwner.mbShowGP

            txtTopGridCaption.Text = ofrmOwner.msTopGridCaption
            txtBottomGridCaption.Text = ofrmOwner.msBottomGridCaption

            cmbSite.SelectedValue = ofrmOwner.miSiteID
            cmbSortBy.SelectedValue = ofrmOwner.mSortBy

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub BindLookups()
        Try
            ' The lookup table is copied so that inserting the extra row leaves the owner's shared
            ' DataSet untouched.
            Dim sitesTable As DataTable = mdsLookups.Tables.Item("tblSite").Copy()
            Dim dr As DataRow = sitesTable.NewRow()
            ' SiteID 0 stands for all sites. InsertAt(dr, 0) puts it first in the list, and
            ' SelectedValue 0 below makes it the starting choice.
            dr.Item("SiteID") = 0
            dr.Item("Name") = TranslateText("<< All >>", "")
            sitesTable.Rows.InsertAt(dr, 0)

            With cmbSite
                .DisplayMember = "Name"
                .ValueMember = "SiteID"
                .DataSource = sitesTable.DefaultView
                .SelectedValue = 0
            End With
            ' A small two-row list built in code: Daily maps to 0 and Monthly to 1. Only the Value
            ' column is stored through SelectedValue.
            Dim sortbyTable As New DataTable
            Dim dt As DataRow
            sortbyTable.Columns.Add("Name", Type.GetType("System.String"))
            sortbyTable.Columns.Add("Value", Type.GetType("System.Int32"))
            dt = sortbyTable.NewRow()
            dt("Name") = "Daily"
            dt("Value") = 0
            sortbyTable.Rows.Add(dt)

            dt = sortbyTable.NewRow()
            dt("Name") = "Monthly"
            dt("Value") = 1
            sortbyTable.Rows.Add(dt)
            With cmbSortBy
                .DisplayMember = "Name"
                .ValueMember = "Value"
                .DataSource = sortbyTable.DefaultView
                .SelectedValue = 0
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when all four checks pass. Each Exit Function leaves the default return
    ''' value False and moves the focus to the box at fault.
    ''' </summary>
    Private Function ValidateInputs() As Boolean
        Try
            If txtRefreshTime.Text.Trim = "" Then
                MsgBox("Please fill refresh time.", MsgBoxStyle.Information, "salestar connect")
                txtRefreshTime.Focus()
                Exit Function
            End If
            If txtPageRefreshTime.Text.Trim = "" Then
                MsgBox("Please fill page refresh time.", MsgBoxStyle.Information, "salestar connect")
                txtPageRefreshTime.Focus()
                Exit Function
            End If
            ' The text is converted to a number for this comparison. For example, "1" fails with
            ' the two-minute message and "2" passes. Text that cannot be converted throws, and the
            ' handler below returns False.
            If txtRefreshTime.Text < 2 Then
                MsgBox("Minimun refresh time is two minutes.", MsgBoxStyle.Information, "salestar connect")
                txtRefreshTime.Focus()
                Exit Function
            End If
            ' Any page refresh value of 0 or less is refused, so the smallest accepted value is 1.
            If txtPageRefreshTime.Text <= 0 Then
                MsgBox("Please enter valid page refresh time.", MsgBoxStyle.Information, "salestar connect")
                txtPageRefreshTime.Focus()
                Exit Function
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try

    End Function

End Class
