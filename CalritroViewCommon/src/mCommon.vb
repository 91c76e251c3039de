Option Compare Text

Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Reflection
Imports System.Resources

''' <summary>
''' Helpers every part reaches under Calritro.View.Common.mCommon.
''' </summary>
Public Module mCommon

    ''' <summary>
    ''' The language file that frmLogin downloads: StartupPath\CultureCode\ followed by this name.
    ''' </summary>
    Public Const LanguageFileName As String = "Salestar.View.Resources.resources.dll"

    ''' <summary>
    ''' How strictly a customer's fields are checked (callarel's mCommon holds the same list).
    ''' </summary>
    Public Enum CustomerFieldValidationLevel As Short
        NonConnection = 1
        DealerStandard
        DealerSpecial
        ConnectionPrePay = DealerStandard
        ConnectionNewContact = DealerSpecial
    End Enum

    Private mLanguageTable As Dictionary(Of String, String)
    Private mLanguageTableCulture As String

    ''' <summary>
    ''' Whether the signed-in employee holds the function (cSession.EmployeeFunction, loaded at
    ''' sign-in); when not, and MsgShow is set, the user is told.
    ''' </summary>
    Public Function EmployeeAccessPermited(ByVal FunctionID As Integer, Optional ByVal MsgShow As Boolean = True) As Boolean
        Try
            If cSession.EmployeeFunction.Tables(0).Select("FunctionID=" & FunctionID.ToString).Length > 0 Then Return True
            If MsgShow Then MessageBox.Show(TranslateText("You are not authorised to access this function.", ""), cSession.AppName, MessageBoxButtons.OK)
            Return False
        Catch ex As Exception
            MessageBox.Show(ex.Message, cSession.AppName, MessageBoxButtons.OK)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Like EmployeeAccessPermited; bIsOverride tells whether the employee may also override.
    ''' </summary>
    Public Function CheckUserRight(ByVal FunctionID As Integer, ByRef bIsOverride As Boolean, Optional ByVal MsgShow As Boolean = True) As Boolean
        Try
            Dim rowEmployeeAccess() As DataRow = cSession.EmployeeFunction.Tables(0).Select("FunctionID=" & FunctionID.ToString)
            If rowEmployeeAccess.Length > 0 Then
                bIsOverride = Not IsDBNull(rowEmployeeAccess(0)("bIsOverride")) AndAlso CBool(rowEmployeeAccess(0)("bIsOverride"))
                Return True
            End If
            If MsgShow Then MessageBox.Show(TranslateText("You are not authorised to access this function.", ""), cSession.AppName, MessageBoxButtons.OK)
            Return False
        Catch ex As Exception
            MessageBox.Show(ex.Message, cSession.AppName, MessageBoxButtons.OK)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The next reference number the server issues for an object of the type at the site and
    ''' workstation.
    ''' </summary>
    Public Function GetNextReference(ByVal SiteID As Integer, ByVal WorkstationID As Integer, ByVal ObjectTypeID As Integer)
        Return Common.oWS.GetNextReference(SiteID, WorkstationID, ObjectTypeID, cSession.DealerCode)
    End Function

    ''' <summary>
    ''' frmUserRightsValidate.VerifyUserRight under the name the presenters call it by.
    ''' </summary>
    Public Function UserRightsValidate(ByVal FunctionID As Integer, ByVal Permission As Integer, ByVal EmployeeID As Integer, ByVal bValidate As Boolean) As Boolean
        Return frmUserRightsValidate.VerifyUserRight(FunctionID, Permission, EmployeeID, bValidate)
    End Function

    ''' <summary>
    ''' Shows the message (with the question on a new line) and tells whether the user agreed:
    ''' Yes of a Yes/No box when bYesNo, else OK. iIcon: 1 question, 2 information, 3 warning,
    ''' 4 error.
    ''' </summary>
    Public Function MsgBoxYesNo(ByVal sMessage As String, ByVal bYesNo As Boolean, ByVal iIcon As Integer, ByVal sQuestion As String, ByVal sTitle As String) As Boolean
        Dim eIcon As MessageBoxIcon = MessageBoxIcon.None
        Select Case iIcon
            Case 1 : eIcon = MessageBoxIcon.Question
            Case 2 : eIcon = MessageBoxIcon.Information
            Case 3 : eIcon = MessageBoxIcon.Warning
            Case 4 : eIcon = MessageBoxIcon.Error
        End Select
        Dim sText As String = TranslateText(sMessage, "")
        If sQuestion <> "" Then sText &= vbCrLf & TranslateText(sQuestion, "")
        If bYesNo Then Return MessageBox.Show(sText, sTitle, MessageBoxButtons.YesNo, eIcon) = DialogResult.Yes
        Return MessageBox.Show(sText, sTitle, MessageBoxButtons.OK, eIcon) = DialogResult.OK
    End Function

    ''' <summary>
    ''' A Yes/No question (MsgBoxYesNo); True when the user answers Yes.
    ''' </summary>
    Public Function MsgBoxShow(ByVal sMessage As String, ByVal sTitle As String, ByVal iIcon As Integer) As Boolean
        Return MsgBoxYesNo(sMessage, True, iIcon, "", sTitle)
    End Function

    ''' <summary>
    ''' Scans one image through the scanner's own dialog (Windows Image Acquisition). Nothing when
    ''' the user cancels or no scanner answers; the user is told of the latter.
    ''' </summary>
    Public Function GetScannedImage() As Image
        Try
            Dim oWIA As New WIALib.WiaClass
            Dim oRoot As WIALib.ItemClass = oWIA.Create()
            If oRoot Is Nothing Then Return Nothing
            Dim oItems As WIALib.CollectionClass = oRoot.GetItemsFromUI(WIALib.WiaFlag.SingleImage, WIALib.WiaIntent.ImageTypeColor)
            If oItems Is Nothing Then Return Nothing
            For Each oItem As Object In oItems
                Dim sFile As String = Path.GetTempFileName()
                CType(oItem, WIALib.ItemClass).Transfer(sFile, False)
                Using oImage As Image = Image.FromFile(sFile)
                    Return New Bitmap(oImage)
                End Using
            Next
            Return Nothing
        Catch ex As Exception
            MessageBox.Show(TranslateText("Scanner is not connected or its not compatible with Windows Imaging Architecture (WIA)", ""), cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The company's web applications (ID, ApplicationID, BaseUrl) from the utility service;
    ''' Nothing when the service answers with an error.
    ''' </summary>
    Public Function GetApplicationList() As List(Of wsUtilityAPI.Application)
        If Common.oWsUtilityAPI Is Nothing Then SetAPIServiceURL(APIServices.Utility)
        Dim oAuthentication As New wsUtilityAPI.Authentication With {.UserName = cSession.UserName, .Password = cSession.Password, .DealerCode = cSession.DealerCode}
        Dim oResult As wsUtilityAPI.BusinessObjectOutOfApplication = Common.oWsUtilityAPI.ApplicationList(oAuthentication)
        If oResult Is Nothing OrElse oResult.IsError OrElse oResult.BusinessObjectList Is Nothing Then Return Nothing
        Return New List(Of wsUtilityAPI.Application)(oResult.BusinessObjectList)
    End Function

    ''' <summary>
    ''' The days left on the customer's earlier contract for the phone number at the connection
    ''' date, as the server counts them.
    ''' </summary>
    Public Function GetConnectionRemainingDays(ByVal CustomerID As Integer, ByVal PhoneNumber As String, ByVal NetworkID As Integer, ByVal ConnectionDate As Date, ByVal ConnectionID As Integer) As Integer
        Return Common.oWS.GetConnectionRemainingDays(CustomerID, PhoneNumber, NetworkID, ConnectionDate, ConnectionID, cSession.DealerCode)
    End Function

    ''' <summary>
    ''' Takes the close button off the form's title bar, so the form is left through its own
    ''' buttons.
    ''' </summary>
    Public Sub DisableCloseButton(ByVal frm As Form)
        frm.ControlBox = False
    End Sub

    ''' <summary>
    ''' The signed-in user's credentials for the external utility service.
    ''' </summary>
    Public ReadOnly Property Auth_wsExternalUtilityServiceAPI As wsExternalUtilityServiceAPI.Authentication
        Get
            Return New wsExternalUtilityServiceAPI.Authentication With {.UserName = cSession.UserName, .Password = cSession.Password, .DealerCode = cSession.DealerCode}
        End Get
    End Property

    ''' <summary>
    ''' The e-mail templates kept on the server (language, application, site and type of each).
    ''' Nothing when the service answers with an error.
    ''' </summary>
    Public Function GetEmailTemplateList() As List(Of wsExternalUtilityServiceAPI.EmailTemplate)
        If Common.oWsExternalUtilityAPI Is Nothing Then SetAPIServiceURL(APIServices.Utility)
        Dim oResult As wsExternalUtilityServiceAPI.BusinessObjectOutOfEmailTemplate = Common.oWsExternalUtilityAPI.EmailTemplateList(Auth_wsExternalUtilityServiceAPI)
        If oResult Is Nothing OrElse oResult.IsError OrElse oResult.BusinessObjectList Is Nothing Then Return Nothing
        Return New List(Of wsExternalUtilityServiceAPI.EmailTemplate)(oResult.BusinessObjectList)
    End Function

    ''' <summary>
    ''' Gives the text in the signed-in language (cSession.LogedInCultureCode), looked up under
    ''' sPrefix and sText in the cached language table; the text itself when there is none.
    ''' </summary>
    Public Function TranslateText(ByVal sText As String, Optional ByVal sPrefix As String = "") As String
        If String.IsNullOrEmpty(sText) Then Return sText
        Dim sTranslated As String = Nothing
        If LanguageTable().TryGetValue(sPrefix & sText, sTranslated) AndAlso Not String.IsNullOrEmpty(sTranslated) Then
            Return sTranslated
        End If
        Return sText
    End Function

    ''' <summary>
    ''' The strings of the culture's language file, read once a culture and kept; empty when the
    ''' file is missing or unreadable.
    ''' </summary>
    Private Function LanguageTable() As Dictionary(Of String, String)
        Dim sCulture As String = If(cSession.LogedInCultureCode, "")
        SyncLock GetType(mCommon)
            If mLanguageTable Is Nothing OrElse mLanguageTableCulture <> sCulture Then
                Dim oTable As New Dictionary(Of String, String)(StringComparer.Ordinal)
                Dim sFile As String = Path.Combine(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, sCulture), LanguageFileName)
                If sCulture <> "" AndAlso File.Exists(sFile) Then
                    Try
                        Dim oAssembly As [Assembly] = [Assembly].Load(File.ReadAllBytes(sFile))
                        For Each sName As String In oAssembly.GetManifestResourceNames()
                            If sName.EndsWith(".resources", StringComparison.OrdinalIgnoreCase) Then
                                Using oReader As New ResourceReader(oAssembly.GetManifestResourceStream(sName))
                                    Dim oEntry As IDictionaryEnumerator = oReader.GetEnumerator()
                                    While oEntry.MoveNext()
                                        If TypeOf oEntry.Value Is String Then oTable(CStr(oEntry.Key)) = CStr(oEntry.Value)
                                    End While
                                End Using
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                End If
                mLanguageTable = oTable
                mLanguageTableCulture = sCulture
            End If
            Return mLanguageTable
        End SyncLock
    End Function


    ''' <summary>
    ''' The server's compressed data sets: a DataSet in binary remoting format, serialised with the
    ''' BinaryFormatter and deflated (the same format as callarel's mCommon).
    ''' </summary>
    Public Function CompressDataset(ByVal ds As DataSet) As Byte()
        ds.RemotingFormat = SerializationFormat.Binary
        Using oPlain As New MemoryStream(), oPacked As New MemoryStream()
            Dim f As New BinaryFormatter()
            f.Serialize(oPlain, ds)
            Using oDeflate As New DeflateStream(oPacked, CompressionMode.Compress, True)
                oPlain.WriteTo(oDeflate)
            End Using
            Return oPacked.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' Undoes CompressDataset; len is set to the uncompressed length. Returns Nothing when the
    ''' bytes are not such a data set.
    ''' </summary>
    Public Function DecompressDataSet(ByVal bytDs As Byte(), ByRef len As Integer) As DataSet
        Try
            Using oPacked As New MemoryStream(bytDs), oPlain As New MemoryStream()
                Using oDeflate As New DeflateStream(oPacked, CompressionMode.Decompress)
                    oDeflate.CopyTo(oPlain)
                End Using
                len = CInt(oPlain.Length)
                oPlain.Position = 0
                Dim f As New BinaryFormatter()
                f.Binder = New DataSetBinder()
                Return CType(f.Deserialize(oPlain), DataSet)
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Module

''' <summary>
''' Lets the BinaryFormatter make only the types that a DataSet's binary form holds, so the bytes
''' that come from the server cannot name any other type to be made.
''' </summary>
Public Class DataSetBinder
    Inherits System.Runtime.Serialization.SerializationBinder

    Private Shared ReadOnly mOtherTypes As Type() = {GetType(ArrayList), GetType(BitArray), GetType(Hashtable), GetType(Guid), GetType(Version)}

    Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
        Dim oType As Type = Type.GetType(typeName & ", " & assemblyName)
        If oType Is Nothing OrElse Not ((oType.Assembly Is GetType(DataSet).Assembly AndAlso oType.Namespace = "System.Data") OrElse Array.IndexOf(mOtherTypes, oType) >= 0) Then
            Throw New System.Runtime.Serialization.SerializationException("The data holds a type that is not a data set's: " & typeName)
        End If
        Return oType
    End Function
End Class
