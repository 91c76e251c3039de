' Turns customer XML into an HTML summary with an XSLT stylesheet held as a string and shows it in
' a browser control, and handles the wizard's proof grids and tab bookkeeping. CreateHTML fetches
' the XML and the stylesheet, transforms them, stores the HTML in strBrowserText and then loads it
' into the browser, where DocumentCompleted reloads the stored copy if the page comes up almost
' empty. AssignTabOrder records in tpo which known pages the tab control holds, using -10 for an
' absent page, and GetSelectedTab reads those values, so the first has to run before the second.
' The proof handlers sort rows newest first, paint expired proofs red and lock them, switch
' month/year date cells to a spinner, and open a type picker for card-type and bill-type fields.
' Option Compare Text makes every = comparison between strings in this file ignore case, including
' the window title, tab captions and the date format test.
Option Compare Text

#Region "Import"
Imports Calritro.View.Common
Imports System.Windows.Forms
Imports Calritro.View.Sale.ServiceControl
Imports Calritro.View.Common.mCommon

#End Region

Partial Public Class frmSaleConectionWizardNEW
Inherits callarel.frmBase

    ''' <summary>
    ''' Last HTML built by CreateHTML, kept so DocumentCompleted can put it back when the browser
    ''' shows an almost empty page.
    ''' </summary>
    Dim strBrowserText As String
    ''' <summary>
    ''' Index of each known wizard page in tcConectionWizard, filled by AssignTabOrder; -10 marks a
    ''' page that is not in the control, and GetSelectedTab tests for that value.
    ''' </summary>
    Private tpo As TabPageOrder
    ''' <summary>
    ''' Read by FormClosing; when True, an edit can close even with no phone number entered.
    ''' </summary>
    Public IsClickedCancelBtn As Boolean

    ''' <summary>
    ''' Browser that renders the HTML from CreateHTML; its DocumentCompleted handler below reloads
    ''' the cached HTML when needed.
    ''' </summary>
    Friend WithEvents wbCustomerVIew As System.Windows.Forms.WebBrowser

    ''' <summary>
    ''' Returns the whole stylesheet as one string, or an empty string after showing an error. An
    ''' empty result would make the stylesheet load in CreateHTML throw, and CreateHTML's own
    ''' handler would report that.
    ''' </summary>
    Private Function CreateCustomerXSLT() As String
        Try

            ' XPath compares a missing element with '' as false, so an absent node is treated the
            ' same as an empty one and its line is skipped. Duration text gets no space before the
            ' unit. For example, Years="2" and Months="6" gives "(Duration: 2Years 6Months )". The
            ' title is followed by a dot, so "Mr" prints as "Mr. ". The outer test on the second
            ' row includes the Bank fields, so the left box appears when either a previous address
            ' or any bank detail exists. The Previous1 country is printed when Country itself is
            ' set, like the other address lines. The mailto anchor
            ' is written with disable-output-escaping so its tags reach the HTML unescaped, while
            ' the address itself goes through value-of and keeps normal escaping.
            Dim strXSLT As String = _
        "<?xml version=""1.0""?>" & _
        vbNewLine & "<xsl:stylesheet version=""1.0"" xmlns:xsl=""http://www.w3.org/1999/XSL/Transform"">" & _
        vbNewLine & "<xsl:template match=""/"">" & _
        vbNewLine & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & _
        vbNewLine & "<head>" & _
        vbNewLine & "<meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8""/>" & _
        vbNewLine & "<title>Untitled Document</title>" & _
        vbNewLine & "<style type=""text/css"">" & _
        "div.box" & vbNewLine & _
        "{" & vbNewLine & _
        "box-sizing:border-box;" & vbNewLine & _
        "-moz-box-sizing:border-box; /* Firefox */" & vbNewLine & _
        "-webkit-box-sizing:border-box; /* Safari */" & vbNewLine & _
        "width:50%;" & vbNewLine & _
        "float:left;" & vbNewLine & _
        "}" & "</style>" & vbNewLine & _
        "</head>" & _
        vbNewLine & "<body>" & _
        vbNewLine & "<table width=""100%"" border=""0"">" & _
        vbNewLine & "<tr>" & _
        vbNewLine & "<td width=""99%"">" & _
        vbNewLine & "<font color=""#5871C5"" size=""4"">" & _
        vbNewLine & "<b>" & _
        vbNewLine & "<xsl:if test=""Root/CardDetails/Name/Title != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/CardDetails/Name/Title""/>.<xsl:text> </xsl:text></xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/CardDetails/Name/FirstName != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/CardDetails/Name/FirstName""/>" & _
        vbNewLine & "<xsl:text> </xsl:text>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/CardDetails/Name/LastName !=''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/CardDetails/Name/LastName""/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "</b>" & _
        vbNewLine & "</font>" & _
        vbNewLine & "</td>" & _
        vbNewLine & "<td width=""1%""></td>" & _
        vbNewLine & "</tr>" & _
        vbNewLine & "<tr>" & _
        vbNewLine & "<td colspan=""2"">" & _
        vbNewLine & "<div class=""container"">" & _
        vbNewLine & "<div class=""box"">" & _
        vbNewLine & "<font size=""2"">" & _
        vbNewLine & "<!--Current Address-->" & _
        vbNewLine & "<xsl:if test=""Root/Address/Current/HouseName != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Current/HouseName""/>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Current/HouseNumber != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Current/HouseNumber""/>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Current/Flat !=''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Current/Flat""/>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Current/SubStreetName != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Current/SubStreetName""/>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Current/StreetName != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Current/StreetName""/>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Current/City !=''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Current/City""/>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Current/County !=''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Current/County""/>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Current/PostCode !=''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Current/PostCode""/>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Current/Country !=''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Current/Country""/>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Current/@Years != '' or Root/Address/Current/@Months != ''"">" & _
        vbNewLine & "<font size=""1.5"" color=""#2E76F2"">" & _
        vbNewLine & "<xsl:text>(Duration: </xsl:text>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Current/@Years != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Current/@Years""/>" & _
        vbNewLine & "<xsl:text>Years </xsl:text>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Current/@Months != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Current/@Months""/>" & _
        vbNewLine & "<xsl:text>Months </xsl:text>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Current/@Years != '' or Root/Address/Current/@Months != ''"">" & _
        vbNewLine & "<xsl:text>)</xsl:text>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "</font>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "</font>" & _
        vbNewLine & "</div>" & _
        vbNewLine & "<div class=""box"">" & _
        vbNewLine & "<font size=""2"">" & _
        vbNewLine & "<xsl:if test=""Root/CardDetails/Email != ''"">" & _
        vbNewLine & "<xsl:variable name=""email"" select=""Root/CardDetails/Email""/>" & _
        vbNewLine & "<xsl:text disable-output-escaping=""yes"">" & _
        vbNewLine & "&lt;a href= &quot;mailto:</xsl:text><xsl:value-of select=""$email""/><xsl:text disable-output-escaping=""yes"">&quot;></xsl:text><xsl:value-of select=""$email""/>" & _
        vbNewLine & "<xsl:text disable-output-escaping=""yes"">&lt;/a>" & vbNewLine & "</xsl:text>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/CardDetails/Phone != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/CardDetails/Phone""/>" & _
        vbNewLine & "<font size=""1.5"" color=""#2E76F2"">(Land Line)</font>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "</font>" & _
        vbNewLine & "</div>" & _
        vbNewLine & "</div>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</td>" & _
        vbNewLine & "</tr>" & _
        vbNewLine & "<tr>" & _
        vbNewLine & "</tr>" & _
        vbNewLine & "<tr>" & _
        vbNewLine & "<td colspan=""2"">" & _
        vbNewLine & "<div class=""container"">" & _
        vbNewLine & "<xsl:if test=""Root/Address/Previous1/PostCode != '' or Root/Address/Previous1/HouseName != '' or Root/Address/Previous1/HouseNumber != '' or Root/Address/Previous1/Flat != '' or Root/Address/Previous1/SubStreetName != '' or Root/Address/Previous1/StreetName != '' or Root/Address/Previous1/City != '' or Root/Address/Previous1/County != '' or Root/Address/Previous1/@Years != '' or Root/Address/Previous1/@Months != '' or Root/Bank/@Months != '' or Root/Bank/@Years != '' or Root/Bank/SortCode != '' or Root/Bank/AccountNumber != '' or Root/Bank/BankName != '' or Root/Bank/BranchName != '' or Root/Bank/HolderName != '' "">" & _
        vbNewLine & "<div class=""box"">" & _
        vbNewLine & "<font size=""2"">" & _
        vbNewLine & "<xsl:if test=""Root/Address/Previous1/PostCode != '' or Root/Address/Previous1/HouseName != '' or Root/Address/Previous1/HouseNumber != '' or Root/Address/Previous1/Flat != '' or Root/Address/Previous1/SubStreetName != '' or Root/Address/Previous1/StreetName != '' or Root/Address/Previous1/City != '' or Root/Address/Previous1/County != '' or Root/Address/Previous1/@Years != '' or Root/Address/Previous1/@Months != ''"">" & _
        vbNewLine & "<strong>" & _
        vbNewLine & "<em>" & _
        vbNewLine & "<U>" & _
        vbNewLine & "<font color=""#1E3688"">" & _
        vbNewLine & "<br/>Previous Address</font>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</U>" & _
        vbNewLine & "</em>" & _
        vbNewLine & "</strong>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Previous1/HouseName != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Previous1/HouseName""/>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Previous1/HouseNumber != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Previous1/HouseNumber""/>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Previous1/Flat !=''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Previous1/Flat""/>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Previous1/SubStreetName != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Previous1/SubStreetName""/>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Previous1/StreetName != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Previous1/StreetName""/>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Previous1/City !=''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Previous1/City""/>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Previous1/County !=''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Previous1/County""/>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Previous1/PostCode !=''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Previous1/PostCode""/>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Previous1/Country !=''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Previous1/Country""/>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Previous1/@Years != '' or Root/Address/Previous1/@Months != ''"">" & _
        vbNewLine & "<font size=""1.5"" color=""#2E76F2"">" & _
        vbNewLine & "<xsl:text>(Duration: </xsl:text>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Previous1/@Years != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Previous1/@Years""/>" & _
        vbNewLine & "<xsl:text>Years </xsl:text>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Previous1/@Months != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Address/Previous1/@Months""/>" & _
        vbNewLine & "<xsl:text>Months </xsl:text>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Previous1/@Years != '' or Root/Address/Previous1/@Months != ''"">" & _
        vbNewLine & "<xsl:text>)</xsl:text>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Address/Previous1/@Years != '' or Root/Address/Previous1/@Months != ''"">" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "</font>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Bank/@Months != '' or Root/Bank/@Years != '' or Root/Bank/SortCode != '' or Root/Bank/AccountNumber != '' or Root/Bank/BankName != '' or Root/Bank/BranchName != '' or Root/Bank/HolderName != '' "">" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "<strong>" & _
        vbNewLine & "<em>" & _
        vbNewLine & "<U>" & _
        vbNewLine & "<font color=""#1E3688"">Bank Details</font>" & _
        vbNewLine & "</U>" & _
        vbNewLine & "</em>" & _
        vbNewLine & "</strong>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<font color=""Black"">" & _
        vbNewLine & "<xsl:if test=""Root/Bank/SortCode != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Bank/SortCode""/>" & _
        vbNewLine & "<font size=""1.5"" color=""#2E76F2"">(Sort code)</font>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Bank/AccountNumber != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Bank/AccountNumber""/>" & _
        vbNewLine & "<font size=""1.5"" color=""#2E76F2"">(Account Number)</font>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Bank/BankName != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Bank/BankName""/>" & _
        vbNewLine & "<font size=""1.5"" color=""#2E76F2"">(Bank Name)</font>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Bank/BranchName != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Bank/BranchName""/>" & _
        vbNewLine & "<font size=""1.5"" color=""#2E76F2"">(Branch Name)</font>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Bank/HolderName != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Bank/HolderName""/>" & _
        vbNewLine & "<font size=""1.5"" color=""#2E76F2"">(Holders Name)</font>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Bank/@Years != '' or Root/Bank/@Months != ''"">" & _
        vbNewLine & "<font size=""1.5"" color=""#2E76F2"">" & _
        vbNewLine & "<xsl:text>(Duration With Bank: </xsl:text>" & _
        vbNewLine & "<xsl:if test=""Root/Bank/@Years != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Bank/@Years""/>" & _
        vbNewLine & "<xsl:text>Years </xsl:text>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Bank/@Months != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Bank/@Months""/>" & _
        vbNewLine & "<xsl:text>Months </xsl:text>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Bank/@Years != '' or Root/Bank/@Months != ''"">" & _
        vbNewLine & "<xsl:text>)</xsl:text>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "</font>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "</font>" & _
        vbNewLine & "</font>" & _
        vbNewLine & "</div>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Other/DOB != '' or Root/Other/MaritalStatus != '' or Root/Other/ResidentialStatus != '' or Root/Other/Employment/EmploymentType != '' or Root/Other/Employment/EmploymentStatus != '' "">" & _
        vbNewLine & "<div class=""box"">" & _
        vbNewLine & "<font size=""2"">" & _
        vbNewLine & "<p>" & _
        vbNewLine & "<strong>" & _
        vbNewLine & "<em>" & _
        vbNewLine & "<U>" & _
        vbNewLine & "<font color=""#1E3688"">" & _
        vbNewLine & "<br/>Other Info</font>" & _
        vbNewLine & "</U>" & _
        vbNewLine & "</em>" & _
        vbNewLine & "</strong>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "<xsl:if test=""Root/Other/DOB != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Other/DOB""/>" & _
        vbNewLine & "<font size=""1.5"" color=""#2E76F2"">(Date of Birth)</font>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Other/MaritalStatus != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Other/MaritalStatus""/>" & _
        vbNewLine & "<font size=""1.5"" color=""#2E76F2"">(Marital Status)</font>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Other/ResidentialStatus != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Other/ResidentialStatus""/>" & _
        vbNewLine & "<font size=""1.5"" color=""#2E76F2"">(Residential Status)</font>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Other/Employment/EmploymentType != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Other/Employment/EmploymentType""/>" & _
        vbNewLine & "<font size=""1.5"" color=""#2E76F2"">(Employment Type)</font>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "<xsl:if test=""Root/Other/Employment/EmploymentStatus != ''"">" & _
        vbNewLine & "<xsl:value-of select=""Root/Other/Employment/EmploymentStatus""/>" & _
        vbNewLine & "<font size=""1.5"" color=""#2E76F2"">(Employment Status)</font>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "</p>" & _
        vbNewLine & "</font>" & _
        vbNewLine & "</div>" & _
        vbNewLine & "</xsl:if>" & _
        vbNewLine & "</div>" & _
        vbNewLine & "<br/>" & _
        vbNewLine & "</td>" & _
        vbNewLine & "</tr>" & _
        vbNewLine & "</table>" & _
        vbNewLine & "</body>" & _
        vbNewLine & "</html>" & _
        vbNewLine & "</xsl:template>" & _
        vbNewLine & "</xsl:stylesheet>"

            ' Assigning to the function name sets the return value; the function then runs on to
            ' End Function.
            CreateCustomerXSLT = strXSLT
        Catch ex As Exception
            ' Shows only the exception message, and the Return below hands back an empty
            ' stylesheet.
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Builds the customer view in this order: XML text, stylesheet text, compiled transform, HTML
    ''' in a StringWriter, then a cached copy and the browser. Any failure along the way is shown in
    ''' one dialog, and the browser keeps whatever it showed before.
    ''' </summary>
    Private Sub CreateHTML()
        Try

            ' Source document for the transform; the stylesheet's XPath paths all begin at Root,
            ' so nodes outside Root/CardDetails, Root/Address, Root/Bank and Root/Other do not
            ' appear.
            Dim strXML As String = CreateCustomerXML()
            Dim strXSLT As String = CreateCustomerXSLT()

            ' The stylesheet is compiled again on every call; nothing is shared between calls.
            Dim transform As New System.Xml.Xsl.XslCompiledTransform()
            Dim sReader = System.Xml.XmlReader.Create(New System.IO.StringReader(strXSLT))

            ' Load parses and compiles the stylesheet and throws if the string is empty or not
            ' valid XSLT, which sends control to the Catch below.
            transform.Load(sReader)

            Using writer = New System.IO.StringWriter()

                Dim xdoc = System.Xml.XmlReader.Create(New System.IO.StringReader(strXML))
                ' The Nothing argument means no XSLT parameters are passed; the output goes
                ' straight into the StringWriter.
                transform.Transform(xdoc, Nothing, writer)

                Dim html As String = writer.ToString()
                ' Cached before the browser is touched, so the copy is in place when the
                ' DocumentCompleted that this assignment triggers arrives.
                strBrowserText = html.ToString
                ' Setting DocumentText loads the page asynchronously, and DocumentCompleted fires
                ' once it is ready.
                Me.wbCustomerVIew.DocumentText = html.ToString
            End Using
        Catch ex As Exception

            ' Shows ex.ToString, so the dialog includes the exception type and stack trace, unlike
            ' the other handlers in this file, which show only the message.
            MessageBox.Show(ex.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Treats any document shorter than 15 characters as blank and loads the cached HTML again. For
    ''' example, a 13-character text such as &lt;HTML&gt;&lt;/HTML&gt; is below the limit and gets
    ''' replaced, while the full generated page is far longer and is left as it is. Each reload
    ''' raises this event again, and the check runs again each time.
    ''' </summary>
    Private Sub wbCustomerVIew_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
        Try

            If wbCustomerVIew.DocumentText.Length < 15 Then
                Me.wbCustomerVIew.DocumentText = strBrowserText
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sorts the bound rows newest first once binding is done.
    ''' </summary>
    Private Sub dgvProof_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs)
        Try

            ' Nothing means no binding yet, so there is nothing to sort.
            If Not dgvProof.DataSource Is Nothing Then
                ' DirectCast succeeds only when the source is a DataView; any other source type
                ' throws, the empty Catch swallows it, and the grid keeps its order.
                Dim view As DataView = DirectCast(dgvProof.DataSource, DataView)
                ' Setting Sort on the view reorders the rows the grid shows, without touching the
                ' underlying table.
                view.Sort = "CreatedDate DESC"
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Chooses how the date editor behaves for each cell. Month/year cells get an up-down spinner,
    ''' and every other calendar editor gets the drop-down calendar back. The reset matters because
    ''' the grid can reuse one editing control for cells of the same type, so a spinner set for one
    ''' cell would otherwise remain for the next.
    ''' </summary>
    Private Sub dgvProofField_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        Try

            ' The first test needs the exact CalendarEditingControl type, while the ElseIf uses
            ' TypeOf, which also matches subclasses, so a subclass with a MM/yyyy format falls
            ' into the reset branch. Under Option Compare Text, a format of mm/yyyy would also
            ' match here.
            If e.Control.GetType Is GetType(CalendarEditingControl) AndAlso CType(e.Control, CalendarEditingControl).CustomFormat = "MM/yyyy" Then

                CType(e.Control, CalendarEditingControl).ShowUpDown = True

            ElseIf TypeOf e.Control Is CalendarEditingControl Then
                CType(e.Control, CalendarEditingControl).ShowUpDown = False

            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Runs the expiry colouring again each time the proof grid gets a new source, so the marks
    ''' follow the rows that are loaded.
    ''' </summary>
    Private Sub dgvProof_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Call ColourProofGridByCheckingProofValidTillDate()

    End Sub

    ''' <summary>
    ''' Sorts the proof grid by CreatedDate and then marks each proof whose ProofValidTill date is
    ''' before today. A marked row gets a red background and a read-only Select cell, so the user
    ''' cannot change that cell for an expired proof. Rows are never unmarked here.
    ''' </summary>
    Private Sub ColourProofGridByCheckingProofValidTillDate()
        Try


            ' With no data source there are no rows to colour and no CreatedDate column to sort
            ' by.
            If Not dgvProof.DataSource Is Nothing Then

                'sort the proof table in descending order on createdate
                dgvProof.Sort(dgvProof.Columns("CreatedDate"), System.ComponentModel.ListSortDirection.Descending)

                ' Walks the rows in their order after the sort; colouring does not depend on that
                ' order.
                For Each dgrprf As DataGridViewRow In dgvProof.Rows

                    ' IsDBNull is checked first, and AndAlso stops before CDate is applied to a
                    ' database null. The comparison is against midnight today. For example, a
                    ' value dated yesterday at 18:00 is before midnight, so the row is marked,
                    ' while a value dated today at any time is not before midnight and stays
                    ' unmarked. A cell holding Nothing instead of DBNull converts to the minimum
                    ' date and so counts as expired.
                    If Not IsDBNull(dgrprf.Cells("ProofValidTill").Value) AndAlso CDate(dgrprf.Cells("ProofValidTill").Value) < Now.Date Then

                        ' Compares only the date parts, so a proof valid until some time today is
                        ' never marked.
                        If CDate(dgrprf.Cells("ProofValidTill").Value).Date <> Now.Date Then

                            ' DefaultCellStyle on the row colours every cell in it, unless a cell
                            ' has its own style set.
                            dgrprf.DefaultCellStyle.BackColor = Color.Red

                            ' Locks only the Select cell; the row's other cells keep their
                            ' ReadOnly setting.
                            dgrprf.Cells("Select").ReadOnly = True

                        End If

                    End If

                Next dgrprf

            End If
        Catch ex As Exception
            ' The message appears if a row lacks a ProofValidTill, CreatedDate or Select column,
            ' or if CDate cannot convert the value.
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps an edit open while the phone number is empty. The title test ignores case because of
    ''' Option Compare Text. The phone test matches only an empty string, so text made only of
    ''' spaces lets the form close. Setting IsClickedCancelBtn to True lets the form close anyway.
    ''' Plain And evaluates all three conditions every time.
    ''' </summary>
    Private Sub frmSaleConectionWizardNEW_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If Me.Text = "edit connection" And txtPhoneNo.Text = "" And Me.IsClickedCancelBtn = False Then
            mCommon.MsgBox("Please fill the phone number before closing the wizard!", MsgBoxStyle.Exclamation, "salestar connect")
            ' Cancelling the event keeps the form open.
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Used to assign consecutive tab order so that selected tab will be forwarded to next tab control
    ''' </summary>
    Private Sub AssignTabOrder()
        ' Every slot is reset to the -10 marker before the scan, so a page no longer in the
        ' control does not keep an index from an earlier call.
        tpo.tpgCustomer = -10
        tpo.tpgProduct = -10
        tpo.tpgCreditCheck = -10
        tpo.tpgBoltons = -10
        tpo.tpgProofs = -10

        ' Checks every page, so a later page with the same caption replaces the index of an
        ' earlier one.
        For tabindex As Integer = 0 To tcConectionWizard.TabCount - 1

            ' TabPage.ToString gives the text as "TabPage: {caption}", which is why each
            ' comparison below wraps the translated caption the same way.
            Dim sTp As String = tcConectionWizard.TabPages(tabindex).ToString

            ' A page is matched only when its caption equals the translated name, ignoring case
            ' under Option Compare Text. For example, if the page at index 2 shows the translated
            ' caption for Proofs, the last branch sets tpgProofs to 2, and a page whose caption
            ' matches none of the names leaves every slot as it is.
            If sTp = "TabPage: {" & mCommon.TranslateText("Customer", "") & "}" Then
                tpo.tpgCustomer = tabindex
            ElseIf sTp = "TabPage: {" & mCommon.TranslateText("Deal / Package", "") & "}" Then
                tpo.tpgProduct = tabindex
            ElseIf sTp = "TabPage: {" & mCommon.TranslateText("CreditCheck", "") & "}" Then
                tpo.tpgCreditCheck = tabindex
            ElseIf sTp = "TabPage: {" & mCommon.TranslateText("Bolt-ons", "") & "}" Then
                tpo.tpgBoltons = tabindex
            ElseIf sTp = "TabPage: {" & mCommon.TranslateText("Proofs", "") & "}" Then
                tpo.tpgProofs = tabindex
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the given tab page when it is shown in the wizard.
    ''' </summary>
    ''' <param name="tpToValidate">Tab page to check</param>
    Private Function GetSelectedTab(ByVal tpToValidate As TabPages) As TabPages

        ' Returns the requested page when AssignTabOrder found it, meaning its slot is not -10.
        ' Otherwise control leaves the Select Case with no Return, and the function gives back the
        ' default value of TabPages. Callers therefore have to run AssignTabOrder first and must
        ' treat that default as a page that is not present.
        Select Case tpToValidate
            Case TabPages.tpCustomer
                If tpo.tpgCustomer <> -10 Then
                    Return TabPages.tpCustomer
                End If
            Case TabPages.tpProduct
                If tpo.tpgProduct <> -10 Then
                    Return TabPages.tpProduct
                End If
            Case TabPages.tpCreditCheck
                If tpo.tpgCreditCheck <> -10 Then
                    Return TabPages.tpCreditCheck
                End If
            Case TabPages.tpBoltons
                If tpo.tpgBoltons <> -10 Then
                    Return TabPages.tpBoltons
                End If
            Case TabPages.tpProofs
                If tpo.tpgProofs <> -10 Then
                    Return TabPages.tpProofs
                End If
        End Select
    End Function

    Private Sub dgvProof_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    ''' <summary>
    ''' When this handler is attached to DataError, the grid no longer shows its default error
    ''' dialog for failed cell values, and because the body is empty, those errors pass silently.
    ''' </summary>
    Private Sub dgvProof_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs)

    End Sub

    ''' <summary>
    ''' Replaces normal in-place editing of ProofFieldValue for card-type and bill-type rows with a
    ''' modal picker. The picker writes the chosen description into the cell, puts the chosen type
    ''' object in the cell's Tag, and cancels the edit. The wait cursor covers the whole handler and
    ''' is set back to the arrow at its end.
    ''' </summary>
    Private Sub dgvProofField_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs)
        Cursor = Cursors.WaitCursor
        ' The row index must not be negative and the column index must be above zero, so column 0
        ' never opens the type picker. Only the ProofFieldValue column is handled.
        If ((e.RowIndex >= 0 And e.ColumnIndex > 0) AndAlso e.ColumnIndex = Me.dgvProofField.Columns("ProofFieldValue").Index) Then
            ' The guard stops the row lookups below from running on an empty grid.
            If Me.dgvProofField.Rows.Count > 0 Then

                ' DataTypeID is compared with the enum value through late binding, and the IsNot
                ' Nothing test runs first so that a missing value never reaches the comparison.
                If Me.dgvProofField.Rows(e.RowIndex).Cells("DataTypeID").Value IsNot Nothing AndAlso Me.dgvProofField.Rows(e.RowIndex).Cells("DataTypeID").Value = DataType.CardType Then

                    ' Card types open the picker with its default TypeCategory; only the bill
                    ' branch below sets the category.
                    Dim frmSelect As New frmTypeSelect

                    'popup form will allow user to select type fetch and display it in cell and set the tag with type object
                    If System.Windows.Forms.DialogResult.OK = frmSelect.ShowDialog Then
                        ' The cell shows the readable description, while the Tag below keeps the
                        ' selected type object for code that reads the choice later.
                        Me.dgvProofField.Rows(e.RowIndex).Cells("ProofFieldValue").Value = frmSelect.SelectedTypeDescription
                        Me.dgvProofField.Rows(e.RowIndex).Cells("ProofFieldValue").Tag = frmSelect.SelectedType
                    End If
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' disposed here whatever the result.
                    frmSelect.Dispose()
                    ' Cancelling stops the grid's own text editor from opening; the value set
                    ' above stays in the cell, and when the dialog was not confirmed the old value
                    ' stays.
                    e.Cancel = True

                End If

                ' A separate If rather than ElseIf; a row has only one DataTypeID, so at most one
                ' of the two pickers opens.
                If Me.dgvProofField.Rows(e.RowIndex).Cells("DataTypeID").Value IsNot Nothing AndAlso Me.dgvProofField.Rows(e.RowIndex).Cells("DataTypeID").Value = DataType.BillType Then

                    Dim frmSelect As New frmTypeSelect
                    ' Sets the picker to bill types before it is shown.
                    frmSelect.TypeCategory = DataType.BillType
                    'popup form will allow user to select type fetch and display it in cell and set the tag with type object
                    If System.Windows.Forms.DialogResult.OK = frmSelect.ShowDialog Then
                        Me.dgvProofField.Rows(e.RowIndex).Cells("ProofFieldValue").Value = frmSelect.SelectedTypeDescription
                        Me.dgvProofField.Rows(e.RowIndex).Cells("ProofFieldValue").Tag = frmSelect.SelectedType
                    End If
                    frmSelect.Dispose()
                    e.Cancel = True

                End If
            End If
        End If
        ' Sets the cursor back to the arrow on every normal exit, whether or not a picker was
        ' shown.
        Cursor = Cursors.Arrow

    End Sub

End Class
