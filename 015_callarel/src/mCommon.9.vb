Option Compare Text

Imports System.Text.RegularExpressions
Imports Calritro.View.Common
Imports System.IO
Imports System.Drawing.Printing

Partial Public Module mCommon


    Public Function ValidateFullfillmentSupplierRule(ByVal bChangeValues As Boolean, ByVal iSaleOrderID As Integer, ByVal dtSaleOrder As DataTable, Optional ByVal dtSaleOrderDetail As DataTable = Nothing, Optional ByVal ListSale As Boolean = False) As Boolean
        If IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("bFulfilmentIntegration")) = True, False, cSession.CompanyData.Tables(0).Rows(0)("bFulfilmentIntegration")) = False Then
            Return True
        End If

        Try
            If iSaleOrderID <= 0 Then
                Return True
            End If

            Dim dsResult As DataSet
            If ListSale Then
                dsResult = Common.oWS.SaleOrderDataList(iSaleOrderID, cSession.DealerCode)
                If dsResult IsNot Nothing Then
                    If dsResult.Tables("tblSaleOrder") IsNot Nothing Then
                        dtSaleOrder = dsResult.Tables("tblSaleOrder")
                    End If
                    If dsResult.Tables("tblSaleOrderDetail") IsNot Nothing Then
                        dtSaleOrderDetail = dsResult.Tables("tblSaleOrderDetail")
                    End If
                End If
            End If


            Dim drSaleOrder() As DataRow
            Dim bIntangible As Boolean = False
            If (dtSaleOrder IsNot Nothing AndAlso dtSaleOrder.Rows.Count > 0) Then
                If iSaleOrderID > 0 Then
                    drSaleOrder = dtSaleOrder.Select("SaleOrderID =" & iSaleOrderID, Nothing, DataViewRowState.CurrentRows)
                    If drSaleOrder.Length > 0 Then
                        If (dtSaleOrderDetail IsNot Nothing AndAlso dtSaleOrderDetail.Rows.Count > 0) Then


                            Dim bAllAreIntangibles As Boolean = True
                            For Each rSaleOrderDetail As DataRow In dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                                Dim dr() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID =" & IIf(IsDBNull(rSaleOrderDetail("ProductID")) = True, 0, rSaleOrderDetail("ProductID")))
                                If dr.Length > 0 Then
                                    If CBool(IIf(IsDBNull(dr(0)("bIntangible")) = True, 0, dr(0)("bIntangible"))) = False Then
                                        bAllAreIntangibles = False
                                        Exit For
                                    End If
                                End If

                            Next
                            If bAllAreIntangibles Then
                                Return True
                            End If
                        End If

                        If IIf(IsDBNull(drSaleOrder(0).Item("FulfillmentSupplierOrderStatusID")) = True, 0, drSaleOrder(0).Item("FulfillmentSupplierOrderStatusID")) = CType(EnumFulfillmentSupplerOrderStatus.NotApplicable, EnumFulfillmentSupplerOrderStatus) Then
                            ' Skip 
                            If bChangeValues Then drSaleOrder(0).Item("FulfillmentSupplierID") = DBNull.Value
                            Return True

                        ElseIf IIf(IsDBNull(drSaleOrder(0).Item("FulfillmentSupplierOrderStatusID")) = True, 0, drSaleOrder(0).Item("FulfillmentSupplierOrderStatusID")) > CType(EnumFulfillmentSupplerOrderStatus.Pending, EnumFulfillmentSupplerOrderStatus) AndAlso IIf(IsDBNull(drSaleOrder(0).Item("FulfillmentSupplierOrderStatusID")) = True, 0, drSaleOrder(0).Item("FulfillmentSupplierOrderStatusID")) <> CType(EnumFulfillmentSupplerOrderStatus.NotApplicable, EnumFulfillmentSupplerOrderStatus) Then
                            ' in transport, delivered or return  - No need to re calculate
                            Return False

                        ElseIf IIf(IsDBNull(drSaleOrder(0).Item("ChannelID")) = True, 0, drSaleOrder(0).Item("ChannelID")) = CType(EnumChannel.PickUpFromStore, EnumChannel) Then
                            Dim drFulfilmentSaleRule() As DataRow = cSession.FullFillmentSaleRuleList.Tables("tblFulfilmentSaleRule").Select("FulfilmentSaleRuleID =" & EnumFulfilmentSaleRule.pickUpFromStore) '3

                            If drFulfilmentSaleRule.Length > 0 Then
                                If bChangeValues = True Then
                                    Dim iSupplierID As Integer = 0
                                    Dim dr() As DataRow = cSession.FullFillmentSaleRuleList.Tables("tblFulfilmentSaleRuleDetail").Select("FulfilmentSaleRuleID =" & EnumFulfilmentSaleRule.pickUpFromStore)
                                    If dr.Length > 0 Then
                                        iSupplierID = IIf(IsDBNull(dr(0)("SupplierID")) = True, 0, dr(0)("SupplierID"))
                                    End If


                                    drSaleOrder(0).Item("FulfillmentSupplierID") = iSupplierID
                                    drSaleOrder(0).Item("FulfillmentSupplierOrderStatusID") = CType(EnumFulfillmentSupplerOrderStatus.Pending, EnumFulfillmentSupplerOrderStatus)

                                End If
                                If ListSale AndAlso bChangeValues AndAlso dsResult IsNot Nothing AndAlso dsResult.GetChanges IsNot Nothing Then
                                    dsResult = Common.oWS.SaleOrderSave(dsResult, cSession.LogedInSiteID, False, cSession.DealerCode)
                                End If
                                Return False

                            Else
                                Dim drFulfilmentSaleRule2() As DataRow = cSession.FullFillmentSaleRuleList.Tables("tblFulfilmentSaleRule").Select("FulfilmentSaleRuleID =" & EnumFulfilmentSaleRule.pickUpFromStoreFromSpecificSite) '4

                                If drFulfilmentSaleRule2.Length > 0 Then
                                    Dim iSupplierID As Integer = 0
                                    Dim dr() As DataRow = cSession.FullFillmentSaleRuleList.Tables("tblFulfilmentSaleRuleDetail").Select("FulfilmentSaleRuleID =" & EnumFulfilmentSaleRule.pickUpFromStoreFromSpecificSite & "And SiteID =" & IIf(IsDBNull(drSaleOrder(0).Item("SiteID")) = True, 0, drSaleOrder(0).Item("SiteID")))
                                    If dr.Length > 0 Then
                                        iSupplierID = IIf(IsDBNull(dr(0)("SupplierID")) = True, 0, dr(0)("SupplierID"))
                                        If bChangeValues Then
                                            drSaleOrder(0).Item("FulfillmentSupplierID") = iSupplierID
                                            drSaleOrder(0).Item("FulfillmentSupplierOrderStatusID") = CType(EnumFulfillmentSupplerOrderStatus.Pending, EnumFulfillmentSupplerOrderStatus)

                                        End If
                                    Else
                                        '' no Choose preferd Store - skip
                                        Return True
                                    End If
                                    If ListSale AndAlso bChangeValues AndAlso dsResult IsNot Nothing AndAlso dsResult.GetChanges IsNot Nothing Then
                                        dsResult = Common.oWS.SaleOrderSave(dsResult, cSession.LogedInSiteID, False, cSession.DealerCode)
                                    End If
                                    Return False
                                Else

                                    ''no rules
                                    Return True
                                End If
                            End If

                        ElseIf IIf(IsDBNull(drSaleOrder(0).Item("ChannelID")) = True, 0, drSaleOrder(0).Item("ChannelID")) = CType(EnumChannel.VirtualStore, EnumChannel) Then
                            Dim drFulfilmentSaleRule() As DataRow = cSession.FullFillmentSaleRuleList.Tables("tblFulfilmentSaleRule").Select("FulfilmentSaleRuleID =" & EnumFulfilmentSaleRule.FromMobile) '1

                            If drFulfilmentSaleRule.Length > 0 Then
                                If bChangeValues = True Then
                                    Dim iSupplierID As Integer = 0
                                    Dim dr() As DataRow = cSession.FullFillmentSaleRuleList.Tables("tblFulfilmentSaleRuleDetail").Select("FulfilmentSaleRuleID =" & EnumFulfilmentSaleRule.FromMobile)
                                    If dr.Length > 0 Then
                                        iSupplierID = IIf(IsDBNull(dr(0)("SupplierID")) = True, 0, dr(0)("SupplierID"))
                                    End If

                                    drSaleOrder(0).Item("FulfillmentSupplierID") = iSupplierID
                                    drSaleOrder(0).Item("FulfillmentSupplierOrderStatusID") = CType(EnumFulfillmentSupplerOrderStatus.Pending, EnumFulfillmentSupplerOrderStatus)
                                End If
                                If ListSale AndAlso bChangeValues AndAlso dsResult IsNot Nothing AndAlso dsResult.GetChanges IsNot Nothing Then
                                    dsResult = Common.oWS.SaleOrderSave(dsResult, cSession.LogedInSiteID, False, cSession.DealerCode)
                                End If
                                Return False

                            Else
                                Dim drFulfilmentSaleRule2() As DataRow = cSession.FullFillmentSaleRuleList.Tables("tblFulfilmentSaleRule").Select("FulfilmentSaleRuleID =" & EnumFulfilmentSaleRule.FromPremisesOrNoLifts) '2


                                If drFulfilmentSaleRule2.Length > 0 Then
                                    If Not CType(IIf(IsDBNull(drSaleOrder(0).Item("IsSmartLiftApplied")) = True, 0, drSaleOrder(0).Item("IsSmartLiftApplied")), Boolean) = True Then


                                        If bChangeValues = True Then
                                            Dim iSupplierID As Integer = 0
                                            Dim dr() As DataRow = cSession.FullFillmentSaleRuleList.Tables("tblFulfilmentSaleRuleDetail").Select("FulfilmentSaleRuleID =" & EnumFulfilmentSaleRule.FromPremisesOrNoLifts)
                                            If dr.Length > 0 Then
                                                iSupplierID = IIf(IsDBNull(dr(0)("SupplierID")) = True, 0, dr(0)("SupplierID"))
                                            End If

                                            drSaleOrder(0).Item("FulfillmentSupplierID") = iSupplierID
                                            drSaleOrder(0).Item("FulfillmentSupplierOrderStatusID") = CType(EnumFulfillmentSupplerOrderStatus.Pending, EnumFulfillmentSupplerOrderStatus)
                                        End If

                                        If ListSale AndAlso bChangeValues AndAlso dsResult IsNot Nothing AndAlso dsResult.GetChanges IsNot Nothing Then
                                            dsResult = Common.oWS.SaleOrderSave(dsResult, cSession.LogedInSiteID, False, cSession.DealerCode)
                                        End If
                                        Return False
                                    Else

                                        ''IsSmartLiftApplied  -> NotActive
                                        Return True
                                    End If

                                Else

                                    ''no rules
                                    Return True
                                End If


                            End If
                        Else
                            Return True
                        End If
                    Else
                        'sale ord not found
                        Return True
                    End If
                Else
                    ' SaleOrderID <=0
                    Return True
                End If
            Else
                Return True
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function


    Public Function DefaultPrinterName() As String
        Dim oPS As New System.Drawing.Printing.PrinterSettings

        Try
            DefaultPrinterName = oPS.PrinterName
        Catch ex As System.Exception
            DefaultPrinterName = ""
        Finally
            oPS = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Encrypt string to base64 encoded
    ''' </summary>
    ''' <param name="plainText">text to be encrypt</param>
    ''' <param name="passPhrase">password key</param>
    ''' <param name="saltValue">salt value</param>
    ''' <param name="hashAlgorithm">hash algorithem</param>
    ''' <param name="passwordIterations">number of password iteration</param>
    ''' <param name="initVector">16 bytes ini vector text</param>
    ''' <param name="keySize">key size of the encrypted byte out </param>
    Public Function Encrypt(ByVal plainText As String,
  Optional ByVal passPhrase As String = "Pas5pr@se",
  Optional ByVal saltValue As String = "s@1tValue",
  Optional ByVal hashAlgorithm As String = "MD5",
  Optional ByVal passwordIterations As Integer = 2,
  Optional ByVal initVector As String = "@1B2c3D4e5F6g7H8",
  Optional ByVal keySize As Integer = 256) As String

        ''' Convert strings defining encryption key characteristics.
        Dim InitVectorBytes As Byte()
        InitVectorBytes = System.Text.Encoding.ASCII.GetBytes(initVector)
        Dim SaltValueBytes As Byte()
        SaltValueBytes = System.Text.Encoding.ASCII.GetBytes(saltValue)
        '' Convert our plaintext into a byte array.
        Dim PlainTextBytes() As Byte
        PlainTextBytes = System.Text.Encoding.UTF8.GetBytes(plainText)
        ''' First, we must create a password, from which the key will be 
        ''' derived. This password will be generated from the specified 
        ''' passphrase and salt value. The password will be created using
        ''' the specified hash algorithm. Password creation can be done in
        ''' several iterations.

        Dim Password = New Security.Cryptography.PasswordDeriveBytes(passPhrase,
                                           SaltValueBytes, hashAlgorithm, passwordIterations)
        ''''Use the password to generate pseudo-random bytes for the encryption
        ''''key. Specify the size of the key in bytes (instead of bits).

        Dim KeyBytes() As Byte = Password.GetBytes(keySize / 8)
        ''Create uninitialzed instance of RijndaelManaged class.

        Dim PasswordSymmetricKey = New Security.Cryptography.RijndaelManaged()
        ''''It is reasonable to set enc mode to cipher block chaining (CBC). Use
        ''''default options for other symmetric key parameters.
        PasswordSymmetricKey.Mode = Security.Cryptography.CipherMode.CBC

        '''''Generate encryptor from the existing key bytes and initialization 
        ''''vector. Key size will be defined based on the number of the key 
        '''' bytes.
        Dim Encryptor As  _
  Security.Cryptography.ICryptoTransform =
  PasswordSymmetricKey.CreateEncryptor(KeyBytes,
                                     InitVectorBytes)

        ''''Define memory stream which will be used to hold encrypted data.
        Dim MemoryStream As System.IO.MemoryStream
        MemoryStream = New System.IO.MemoryStream()

        '''Define cryptographic stream (always use Write mode for encryption).
        Dim CryptoStream As New Security.Cryptography.CryptoStream(MemoryStream,
                                         Encryptor,
                                         Security.Cryptography.CryptoStreamMode.Write)

        ''''Start encrypting.
        CryptoStream.Write(PlainTextBytes, 0, PlainTextBytes.Length)


        ''''Finish encrypting.
        CryptoStream.FlushFinalBlock()

        ''''Convert our encrypted data from a memory stream into a byte array.
        Dim CipherTextBytes() As Byte
        CipherTextBytes = MemoryStream.ToArray()

        ''''Close both streams.
        MemoryStream.Close()
        CryptoStream.Close()

        ''''Convert encrypted data into a base64-encoded string.
        Dim CipherText As String
        CipherText = Convert.ToBase64String(CipherTextBytes)

        ''''Return encrypted string.
        Return CipherText
    End Function
    ''' <summary>
    ''' Decrypt a base64 encoded string
    ''' </summary>
    ''' <param name="cipherText">text to be decrypted</param>
    ''' <param name="passPhrase">password key</param>
    ''' <param name="saltValue">salt value</param>
    ''' <param name="hashAlgorithm">hash algorithem</param>
    ''' <param name="passwordIterations">number of password iteration</param>
    ''' <param name="initVector">16 bytes ini vector text</param>
    ''' <param name="keySize">key size of the encrypted byte out </param>
    Public Function Decrypt(ByVal cipherText As String,
  Optional ByVal passPhrase As String = "Pas5pr@se",
  Optional ByVal saltValue As String = "s@1tValue",
  Optional ByVal hashAlgorithm As String = "MD5",
  Optional ByVal passwordIterations As Integer = 2,
  Optional ByVal initVector As String = "@1B2c3D4e5F6g7H8",
  Optional ByVal keySize As Integer = 256) As String
        '' Convert strings into byte arrays.
        '' Convert our ciphertext into a byte array.
        Dim InitVectorBytes As Byte()
        InitVectorBytes = System.Text.Encoding.ASCII.GetBytes(initVector)
        Dim SaltValueBytes As Byte()
        SaltValueBytes = System.Text.Encoding.ASCII.GetBytes(saltValue)

        Dim CipherTextBytes() As Byte
        CipherTextBytes = Convert.FromBase64String(cipherText)
        ''''First, we must create a password, from which the key will be 
        ''''derived. This password will be generated from the specified 
        ''''passphrase and salt value. The password will be created using
        ''''the specified hash algorithm. Password creation can be done in
        ''''several iterations.

        Dim Password = New Security.Cryptography.PasswordDeriveBytes(passPhrase,
                                           SaltValueBytes,
                                           hashAlgorithm,
                                           passwordIterations)

        ''''Use the password to generate pseudo-random bytes for the encryption
        ''''key. Specify the size of the key in bytes (instead of bits).

        Dim KeyBytes() As Byte = Password.GetBytes(keySize / 8)
        ''''Create uninitialized instance of RijndaelManaged class.
        Dim PasswordSymmetricKey = New Security.Cryptography.RijndaelManaged()
        '''It is reasonable to set enc mode to cipher block chaining (CBC). Use
        ''''default options for other symmetric key parameters.
        PasswordSymmetricKey.Mode = Security.Cryptography.CipherMode.CBC

        ''''Generate decryptor from the existing key bytes and initialization 
        ''''vector. Key size will be defined based on the number of the key 
        ''''bytes.

        Dim Decryptor As Security.Cryptography.ICryptoTransform = PasswordSymmetricKey.CreateDecryptor(KeyBytes,
                                                                                     InitVectorBytes)

        ''''Define memory stream which will be used to hold encrypted data.
        Dim MemoryStream = New System.IO.MemoryStream(CipherTextBytes)

        ''''Define cryptographic stream (always use Read mode for decryption).
        Dim CryptoStream As  _
  Security.Cryptography.CryptoStream = New Security.Cryptography.CryptoStream(MemoryStream,
                                         Decryptor,
                                         Security.Cryptography.CryptoStreamMode.Read)
        Dim PlainTextBytes As Byte()

        '''Since at this point we don't know what the size of decrypted data
        ''''will be, allocate the buffer long enough to hold ciphertext;
        '''' plaintext is never longer than ciphertext.
        ReDim PlainTextBytes(CipherTextBytes.Length)


        ''''Start decrypting.
        Dim DecryptedCount As Integer
        DecryptedCount = CryptoStream.Read(PlainTextBytes,
                              0,
                              PlainTextBytes.Length)

        ''''Close both streams.
        MemoryStream.Close()
        CryptoStream.Close()

        ''''Convert decrypted data into a string. 
        ''''Let us assume that the original plaintext string was UTF8-encoded.
        Dim PlainText As String
        PlainText = System.Text.Encoding.UTF8.GetString(PlainTextBytes,
                                       0,
                                       DecryptedCount)

        ''''Return decrypted string.
        Return PlainText

    End Function

    Public Function ValidatePhoneNumber(sPhoneNumber As String, bDispalyMessage As Boolean) As Boolean
        Try
            Dim bResult As Boolean

            Dim NoOfPhoneNoDigit As Integer = 11
            If cSession.SystemSettings IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=110").Length > 0 Then
                NoOfPhoneNoDigit = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=110")(0)("Value")) = True, 11, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=110")(0)("Value"))
            End If

            bResult = False
            If NoOfPhoneNoDigit = 0 Then
                If IsNumeric(sPhoneNumber) = True Then
                    If sPhoneNumber.Length < 51 Then
                        bResult = True
                    End If
                Else
                    If bDispalyMessage Then
                        MsgBox("Please enter vaild phone number.", MsgBoxStyle.Information, sApplicationName)
                    End If
                End If
            Else
                If sPhoneNumber.StartsWith("00") Then
                    If IsNumeric(sPhoneNumber) = True Then
                        If sPhoneNumber.Length < 51 Then
                            bResult = True
                        End If
                    Else
                        If bDispalyMessage Then
                            MsgBox("Please enter vaild phone number.", MsgBoxStyle.Information, sApplicationName)
                        End If
                    End If
                ElseIf sPhoneNumber.StartsWith("+") Then
                    If sPhoneNumber = "+" Then
                        bResult = True
                    ElseIf IsNumeric(sPhoneNumber.Substring(1, sPhoneNumber.Length - 1)) = True Then
                        If sPhoneNumber.Length < 51 Then
                            bResult = True
                        End If
                    Else
                        If bDispalyMessage Then
                            MsgBox("Please enter vaild phone number.", MsgBoxStyle.Information, sApplicationName)
                        End If
                    End If
                Else
                    If IsNumeric(sPhoneNumber) Then

                        If bDispalyMessage = False Then
                            If sPhoneNumber.Length - 1 < NoOfPhoneNoDigit Then
                                bResult = True
                            Else
                                If bDispalyMessage Then
                                    MsgBox("Please enter vaild phone number.", MsgBoxStyle.Information, sApplicationName)
                                End If
                            End If
                        Else
                            If sPhoneNumber.Length = NoOfPhoneNoDigit Then
                                bResult = True
                            Else
                                If bDispalyMessage Then
                                    MsgBox("Please enter " & NoOfPhoneNoDigit & " digits for the phone number.", MsgBoxStyle.Information, sApplicationName)
                                End If
                            End If
                        End If

                    Else
                        If bDispalyMessage Then
                            MsgBox("Please enter vaild phone number.", MsgBoxStyle.Information, sApplicationName)
                        End If
                    End If
                End If
            End If
            Return bResult
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function ShowUserRightsMsg(FunctionID As Integer) As Boolean
        Try
            Dim drFunction() As DataRow = cSession.EmployeeFunction.Tables("tblEmployeeFunction").Select("functionid = " & FunctionID)
            If drFunction.Length > 0 Then
                Return True
            End If

            If cSession.CalritroFunction Is Nothing Then
                cSession.CalritroFunction = Common.oWS.FunctionList(0, cSession.DealerCode)
            End If

            Dim drFunctionLst() As DataRow = cSession.CalritroFunction.Tables("tblFunction").Select("functionid = " & FunctionID)
            If drFunctionLst.Length > 0 Then
                Return drFunctionLst(0)("bDisplayMessage")
            Else
                Return False
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Function

    Public Function ValidateUserRights(FunctionID As Integer) As Boolean
        Try
            Dim drFunction() As DataRow = cSession.EmployeeFunction.Tables("tblEmployeeFunction").Select("functionid = " & FunctionID)
            If drFunction.Length > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Function

    Public Function CallGarbageCollector()
        Try
            GC.Collect()
        Catch ex As Exception

        End Try
    End Function

    Public Sub InitializeOWS()
        Try

            If Common.oWS Is Nothing Then
                Common.oWS = New ws.wsMain
                Common.oWS.Url = cSession.ServerPath
                Common.oWS.Timeout = Common.oWS.GetServiceTimeout
            End If
        Catch ex As Exception

            Throw ex

        End Try
    End Sub
    Public Function ExtractDecimals(ByVal expr As String) As Decimal
        Dim d As Decimal = New Decimal()
        Try
            Dim pattern As String = "([0-9]+(?:\.[0-9]*)?)"

            Dim match As Match = Regex.Match(expr, pattern)

            If (match.Success) Then

                Decimal.TryParse(match.Groups(1).Value.ToString(), d)

                Return d

            End If

            Return 0D
        Catch ex As Exception

            Throw ex

        End Try
    End Function
End Module
