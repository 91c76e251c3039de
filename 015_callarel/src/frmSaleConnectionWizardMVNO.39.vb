' Renders a customer summary for the connection wizard, and handles the proof grids, the tab
' bookkeeping and a guard on closing. CreateHTML pairs the XML from CreateCustomerXML with the
' XSLT text built by CreateCustomerXSLT and transforms them into HTML. It caches that HTML in
' strBrowserText and shows it in wbCustomerVIew, whose DocumentCompleted handler reloads the cache
' if the browser ends up nearly empty. AssignTabOrder must run before GetSelectedTab, because
' GetSelectedTab only reads the tab indexes that AssignTabOrder writes into tpo. The proof grid
' handlers sort rows newest first and mark expired proofs, while card and bill type cells in
' dgvProofField open a selection dialog instead of an in-cell editor.
Option Compare Text

Imports Calritro.BusinessObjects
Imports Calritro.BusinessLogic
Imports Calritro.Objects
Imports Calritro.Data
Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports Microsoft.Office.Interop
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Xsl
Imports System.IO

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

    ''' <summary>
    ''' Returns an XSLT 1.0 stylesheet that turns the customer XML (Root with CardDetails,
    ''' Address/Current, Address/Previous1, Bank and Other) into an HTML table. The first row holds
    ''' the bold name. The second row holds two half-width boxes: the current address with its
    ''' duration, and the email and phone. The third content row holds the previous address with
    ''' bank details in one box and the other personal info in a second box. On failure it shows the
    ''' message and returns an empty string, which CreateHTML then cannot load as a stylesheet.
    ''' </summary>
    Private Function CreateCustomerXSLT() As String
        ' Any exception is reported to the user, and control falls through to the empty-string
        ' return at the end.
        Try

            ' Holds the whole stylesheet as one string, so no external .xsl file is needed at run
            ' time.
            Dim cust As String
            cust = "<?xml version=""1.0""?>" & vbCrLf & _
                    "<xsl:stylesheet version=""1.0"" xmlns:xsl=""http://www.w3.org/1999/XSL/Transform"">" & vbCrLf & _
                    "<xsl:template match=""/"">" & vbCrLf & _
                    "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf & _
                    "<head>" & vbCrLf & _
                    "<meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8""/>" & vbCrLf & _
                    "<title>Untitled Document</title>" & vbCrLf & _
                    "<style type=""text/css"">" & _
                    "div.box" & vbCrLf & _
                    "{" & vbCrLf & _
                    "box-sizing:border-box;" & vbCrLf & _
                    "-moz-box-sizing:border-box; /* Firefox */" & vbCrLf & _
                    "-webkit-box-sizing:border-box; /* Safari */" & vbCrLf & _
                    "width:50%;" & vbCrLf & _
                    "float:left;" & vbCrLf & _
                    "}" & _
                    "</style>" & vbCrLf & _
                    "</head>" & vbCrLf & _
                    "<body>" & vbCrLf & _
                     "<table width=""100%"" border=""0"">" & vbCrLf & _
                      "<tr>" & vbCrLf & _
                        "<td width=""99%"">" & vbCrLf & _
                        "<font color=""#5871C5"" size=""4"">" & vbCrLf & _
                        "<b>" & vbCrLf & _
                         "<xsl:if test=""Root/CardDetails/Name/Title != ''"">" & vbCrLf & _
                            "<xsl:value-of select=""Root/CardDetails/Name/Title""/>.<xsl:text> </xsl:text></xsl:if>" & vbCrLf & _
                                "<xsl:if test=""Root/CardDetails/Name/FirstName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/CardDetails/Name/FirstName""/>" & vbCrLf & _
                                    "<xsl:text> </xsl:text>" & vbCrLf & _
                                "</xsl:if>" & vbCrLf & _
                                "<xsl:if test=""Root/CardDetails/Name/LastName !=''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/CardDetails/Name/LastName""/>" & vbCrLf & _
                                "</xsl:if>" & vbCrLf & _
                        "</b>" & vbCrLf & _
                        "</font>" & vbCrLf & _
                        "</td>" & vbCrLf & _
                        "<td width=""1%""></td>" & vbCrLf & _
                      "</tr>" & vbCrLf & _
                      "<tr>" & vbCrLf & _
                        "<td colspan=""2"">" & vbCrLf & _
                         "<div class=""container"">" & vbCrLf & _
                            "<div class=""box"">" & vbCrLf & _
                                "<font size=""2"">" & vbCrLf & _
                                    "<!--Current Address-->" & vbCrLf & _
                                    "<xsl:if test=""Root/Address/Current/HouseName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Current/HouseName""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                              "<xsl:if test=""Root/Address/Current/HouseNumber != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Current/HouseNumber""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                            "<xsl:if test=""Root/Address/Current/Flat !=''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Current/Flat""/>" & vbCrLf & _
                                   "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                               "<xsl:if test=""Root/Address/Current/SubStreetName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Current/SubStreetName""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                             "<xsl:if test=""Root/Address/Current/StreetName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Current/StreetName""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                           "<xsl:if test=""Root/Address/Current/City !=''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Current/City""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Address/Current/County !=''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Current/County""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                   "<xsl:if test=""Root/Address/Current/PostCode !=''"">" & vbCrLf & _
                                   "<xsl:value-of select=""Root/Address/Current/PostCode""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                   "<xsl:if test=""Root/Address/Current/Country !=''"">" & vbCrLf & _
                               "<xsl:value-of select=""Root/Address/Current/Country""/>" & vbCrLf & _
            "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Address/Current/@Years != '' or Root/Address/Current/@Months != ''"">" & vbCrLf & _
                                    "<font size=""1.5"" color=""#2E76F2"">" & vbCrLf & _
                                    "<xsl:text>(Duration: </xsl:text>" & vbCrLf & _
                                        "<xsl:if test=""Root/Address/Current/@Years != ''"">" & vbCrLf & _
                                        "<xsl:value-of select=""Root/Address/Current/@Years""/>" & vbCrLf & _
                                        "<xsl:text>Years </xsl:text>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Address/Current/@Months != ''"">" & vbCrLf & _
                                        "<xsl:value-of select=""Root/Address/Current/@Months""/>" & vbCrLf & _
                                        "<xsl:text>Months </xsl:text>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Address/Current/@Years != '' or Root/Address/Current/@Months != ''"">" & vbCrLf & _
                                    "<xsl:text>)</xsl:text>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "</font>" & vbCrLf & _
                                "</xsl:if>" & vbCrLf & _
                                "</font>" & vbCrLf & _
                            "</div>" & vbCrLf & _
                            "<div class=""box"">" & vbCrLf & _
                                "<font size=""2"">" & vbCrLf & _
                                    "<xsl:if test=""Root/CardDetails/Email != ''"">" & vbCrLf & _
                                    "<xsl:variable name=""email"" select=""Root/CardDetails/Email""/>" & vbCrLf & _
                                    "<xsl:text disable-output-escaping=""yes"">" & vbCrLf & _
                                    "&lt;a href= &quot;mailto:</xsl:text><xsl:value-of select=""$email""/><xsl:text disable-output-escaping=""yes"">&quot;></xsl:text><xsl:value-of select=""$email""/>" & vbCrLf & _
                                    "<xsl:text disable-output-escaping=""yes"">&lt;/a>" & vbCrLf & _
                                    "</xsl:text>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                               "<xsl:if test=""Root/CardDetails/Phone != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/CardDetails/Phone""/>" & vbCrLf & _
                                    "<font size=""1.5"" color=""#2E76F2"">(Land Line)</font>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                "</font>" & vbCrLf & _
                            "</div>" & vbCrLf & _
                        "</div>" & vbCrLf & _
                        "<br/>" & vbCrLf & _
                        "</td>" & vbCrLf & _
                      "</tr>" & vbCrLf & _
                      "<tr>" & vbCrLf & _
                      "</tr>" & vbCrLf & _
                      "<tr>" & vbCrLf & _
                        "<td colspan=""2"">" & vbCrLf & _
                        "<div class=""container"">" & vbCrLf & _
                          "<xsl:if test=""Root/Address/Previous1/PostCode != '' or Root/Address/Previous1/HouseName != '' or Root/Address/Previous1/HouseNumber != '' or Root/Address/Previous1/Flat != '' or Root/Address/Previous1/SubStreetName != '' or Root/Address/Previous1/StreetName != '' or Root/Address/Previous1/City != '' or Root/Address/Previous1/County != '' or Root/Address/Previous1/@Years != '' or Root/Address/Previous1/@Months != '' or Root/Bank/@Months != '' or Root/Bank/@Years != '' or Root/Bank/SortCode != '' or Root/Bank/AccountNumber != '' or Root/Bank/BankName != '' or Root/Bank/BranchName != '' or Root/Bank/HolderName != '' "">" & vbCrLf & _
                            "<div class=""box"">" & vbCrLf & _
                            "<font size=""2"">" & vbCrLf & _
                                "<xsl:if test=""Root/Address/Previous1/PostCode != '' or Root/Address/Previous1/HouseName != '' or Root/Address/Previous1/HouseNumber != '' or Root/Address/Previous1/Flat != '' or Root/Address/Previous1/SubStreetName != '' or Root/Address/Previous1/StreetName != '' or Root/Address/Previous1/City != '' or Root/Address/Previous1/County != '' or Root/Address/Previous1/@Years != '' or Root/Address/Previous1/@Months != ''"">" & vbCrLf & _
                                "<strong>" & vbCrLf & _
                                    "<em>" & vbCrLf & _
                                        "<U>" & vbCrLf & _
                                            "<font color=""#1E3688"">" & vbCrLf & _
                                                "<br/>Previous Address</font>" & vbCrLf & _
                                            "<br/>" & vbCrLf & _
                                        "</U>" & vbCrLf & _
                                    "</em>" & vbCrLf & _
                                "</strong>" & vbCrLf & _
                                "</xsl:if>" & vbCrLf & _
                               "<xsl:if test=""Root/Address/Previous1/HouseName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Previous1/HouseName""/>" & vbCrLf & _
                                   "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                               "<xsl:if test=""Root/Address/Previous1/HouseNumber != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Previous1/HouseNumber""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                            "<xsl:if test=""Root/Address/Previous1/Flat !=''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Previous1/Flat""/>" & vbCrLf & _
                                   "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                               "<xsl:if test=""Root/Address/Previous1/SubStreetName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Previous1/SubStreetName""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                             "<xsl:if test=""Root/Address/Previous1/StreetName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Previous1/StreetName""/>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                           "<xsl:if test=""Root/Address/Previous1/City !=''"">" & vbCrLf & _
                     "<xsl:value-of select=""Root/Address/Previous1/City""/>" & vbCrLf & _
                      "<br/>" & vbCrLf & _
                   "</xsl:if>" & vbCrLf & _
                      "<xsl:if test=""Root/Address/Previous1/County !=''"">" & vbCrLf & _
                      "<xsl:value-of select=""Root/Address/Previous1/County""/>" & vbCrLf & _
                      "<br/>" & vbCrLf & _
                       "</xsl:if>" & vbCrLf & _
                       "<xsl:if test=""Root/Address/Previous1/PostCode !=''"">" & vbCrLf & _
                        "<xsl:value-of select=""Root/Address/Previous1/PostCode""/>" & vbCrLf & _
                     "<br/>" & vbCrLf & _
                       "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Address/Previous1/Country !=''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Address/Previous1/Country""/>" & vbCrLf & _
                      "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Address/Previous1/@Years != '' or Root/Address/Previous1/@Months != ''"">" & vbCrLf & _
                                    "<font size=""1.5"" color=""#2E76F2"">" & vbCrLf & _
                                    "<xsl:text>(Duration: </xsl:text>" & vbCrLf & _
                                        "<xsl:if test=""Root/Address/Previous1/@Years != ''"">" & vbCrLf & _
                      "<xsl:value-of select=""Root/Address/Previous1/@Years""/>" & vbCrLf & _
                      "<xsl:text>Years </xsl:text>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Address/Previous1/@Months != ''"">" & vbCrLf & _
                       "<xsl:value-of select=""Root/Address/Previous1/@Months""/>" & vbCrLf & _
                       "<xsl:text>Months </xsl:text>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Address/Previous1/@Years != '' or Root/Address/Previous1/@Months != ''"">" & vbCrLf & _
                                    "<xsl:text>)</xsl:text>" & vbCrLf & _
                                     "</xsl:if>" & vbCrLf & _
                                      "<xsl:if test=""Root/Address/Previous1/@Years != '' or Root/Address/Previous1/@Months != ''"">" & vbCrLf & _
                    "<br/>" & vbCrLf & _
                       "</xsl:if>" & vbCrLf & _
                                    "</font>" & vbCrLf & _
                                "</xsl:if>" & vbCrLf & _
                                "<xsl:if test=""Root/Bank/@Months != '' or Root/Bank/@Years != '' or Root/Bank/SortCode != '' or Root/Bank/AccountNumber != '' or Root/Bank/BankName != '' or Root/Bank/BranchName != '' or Root/Bank/HolderName != '' "">" & vbCrLf & _
                                "<br/>" & vbCrLf & _
                                "<strong>" & vbCrLf & _
                                    "<em>" & vbCrLf & _
                                        "<U>" & vbCrLf & _
                                            "<font color=""#1E3688"">Bank Details</font>" & vbCrLf & _
                                        "</U>" & vbCrLf & _
                                    "</em>" & vbCrLf & _
                                "</strong>" & vbCrLf & _
                                "<br/>" & vbCrLf & _
                                "</xsl:if>" & vbCrLf & _
                                "<font color=""Black"">" & vbCrLf & _
                                    "<xsl:if test=""Root/Bank/SortCode != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Bank/SortCode""/>" & vbCrLf & _
                                    "<font size=""1.5"" color=""#2E76F2"">(Sort code)</font>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Bank/AccountNumber != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Bank/AccountNumber""/>" & vbCrLf & _
                                    "<font size=""1.5"" color=""#2E76F2"">(Account Number)</font>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Bank/BankName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Bank/BankName""/>" & vbCrLf & _
                                    "<font size=""1.5"" color=""#2E76F2"">(Bank Name)</font>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Bank/BranchName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Bank/BranchName""/>" & vbCrLf & _
                                    "<font size=""1.5"" color=""#2E76F2"">(Branch Name)</font>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Bank/HolderName != ''"">" & vbCrLf & _
                                    "<xsl:value-of select=""Root/Bank/HolderName""/>" & vbCrLf & _
                                    "<font size=""1.5"" color=""#2E76F2"">(Holders Name)</font>" & vbCrLf & _
                                    "<br/>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Bank/@Years != '' or Root/Bank/@Months != ''"">" & vbCrLf & _
                                    "<font size=""1.5"" color=""#2E76F2"">" & vbCrLf & _
                                    "<xsl:text>(Duration With Bank: </xsl:text>" & vbCrLf & _
                                        "<xsl:if test=""Root/Bank/@Years != ''"">" & vbCrLf & _
                       "<xsl:value-of select=""Root/Bank/@Years""/>" & vbCrLf & _
                       "<xsl:text>Years </xsl:text>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Bank/@Months != ''"">" & vbCrLf & _
                       "<xsl:value-of select=""Root/Bank/@Months""/>" & vbCrLf & _
                       "<xsl:text>Months </xsl:text>" & vbCrLf & _
                                    "</xsl:if>" & vbCrLf & _
                                    "<xsl:if test=""Root/Bank/@Years != '' or Root/Bank/@Months != ''"">" & vbCrLf & _
                                    "<xsl:text>)</xsl:text>" & vbCrLf & _
                                     "</xsl:if>" & vbCrLf & _
                      "</font>" & vbCrLf & _
                      "</xsl:if>" & vbCrLf & _
                      "</font>" & vbCrLf & _
                    "</font>" & vbCrLf & _
                            "</div>" & vbCrLf & _
                          "</xsl:if>" & vbCrLf & _
                          "<xsl:if test=""Root/Other/DOB != '' or Root/Other/MaritalStatus != '' or Root/Other/ResidentialStatus != '' or Root/Other/Employment/EmploymentType != '' or Root/Other/Employment/EmploymentStatus != '' "">" & vbCrLf & _
                "<div class=""box"">" & vbCrLf & _
                "<font size=""2"">" & vbCrLf & _
                "<p>" & vbCrLf & _
                   "<strong>" & vbCrLf & _
                     "<em>" & vbCrLf & _
                      "<U>" & vbCrLf & _
                        "<font color=""#1E3688"">" & vbCrLf & _
                            "<br/>Other Info</font>" & vbCrLf & _
                         "</U>" & vbCrLf & _
                         "</em>" & vbCrLf & _
                     "</strong>" & vbCrLf & _
                     "<br/>" & vbCrLf & _
                    "<xsl:if test=""Root/Other/DOB != ''"">" & vbCrLf & _
                      "<xsl:value-of select=""Root/Other/DOB""/>" & vbCrLf & _
                      "<font size=""1.5"" color=""#2E76F2"">(Date of Birth)</font>" & vbCrLf & _
                      "<br/>" & vbCrLf & _
                      "</xsl:if>" & vbCrLf & _
                       "<xsl:if test=""Root/Other/MaritalStatus != ''"">" & vbCrLf & _
                      "<xsl:value-of select=""Root/Other/MaritalStatus""/>" & vbCrLf & _
                     "<font size=""1.5"" color=""#2E76F2"">(Marital Status)</font>" & vbCrLf & _
                      "<br/>" & vbCrLf & _
                      "</xsl:if>" & vbCrLf & _
                       "<xsl:if test=""Root/Other/ResidentialStatus != ''"">" & vbCrLf & _
                      "<xsl:value-of select=""Root/Other/ResidentialStatus""/>" & vbCrLf & _
                      "<font size=""1.5"" color=""#2E76F2"">(Residential Status)</font>" & vbCrLf & _
                      "<br/>" & vbCrLf & _
                      "</xsl:if>" & vbCrLf & _
                       "<xsl:if test=""Root/Other/Employment/EmploymentType != ''"">" & vbCrLf & _
                      "<xsl:value-of select=""Root/Other/Employment/EmploymentType""/>" & vbCrLf & _
                      "<font size=""1.5"" color=""#2E76F2"">(Employment Type)</font>" & vbCrLf & _
                      "<br/>" & vbCrLf & _
                     "</xsl:if>" & vbCrLf & _
                        "<xsl:if test=""Root/Other/Employment/EmploymentStatus != ''"">" & vbCrLf & _
                      "<xsl:value-of select=""Root/Other/Employment/EmploymentStatus""/>" & vbCrLf & _
                       "<font size=""1.5"" color=""#2E76F2"">(Employment Status)</font>" & vbCrLf & _
                     "</xsl:if>" & vbCrLf & _
                    "</p>" & vbCrLf & _
                    "</font>" & vbCrLf & _
                "</div>" & vbCrLf & _
                "</xsl:if>" & vbCrLf & _
                "</div>" & vbCrLf & _
                "<br/>" & vbCrLf & _
                "</td>" & vbCrLf & _
                "</tr>" & vbCrLf & _
                "</table>" & vbCrLf & _
                "</body>" & vbCrLf & _
                "</html>" & vbCrLf & _
                "</xsl:template>" & vbCrLf & _
                "</xsl:stylesheet>"
            ' Reached only when the concatenation succeeds; the string is returned without being
            ' parsed here, so malformed XSLT surfaces only later in CreateHTML.
            Return cust
        Catch ex As Exception
            ' Shows only the exception message, unlike CreateHTML, which shows the full exception
            ' text.
            MessageBox.Show(ex.Message().ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The empty result signals failure to the caller.
        Return ""
    End Function

    ''' <summary>
    ''' Builds the customer view in a fixed order. It gets the source XML, gets the stylesheet,
    ''' compiles the stylesheet, then transforms the XML into a StringWriter. The resulting HTML
    ''' goes both to the strBrowserText field and to the browser control, so the DocumentCompleted
    ''' handler can restore it later.
    ''' </summary>
    Private Sub CreateHTML()
        Dim xmls As String
        Dim xslt As String
        Dim trans As XslCompiledTransform
        ' Declared as Object rather than XmlReader, so the call to trans.Load on it is resolved at
        ' run time against the argument's actual type.
        Dim xrs As Object
        Try
            ' Source document to transform; its element paths must match the Root/... paths used
            ' in the stylesheet, or the matching lines are simply left out of the output.
            xmls = CreateCustomerXML()
            ' An empty string here (the failure result of CreateCustomerXSLT) makes the Load below
            ' throw, which ends up in this method's Catch.
            xslt = CreateCustomerXSLT()
            '*** Build Transform ***
            trans = New System.Xml.Xsl.XslCompiledTransform()
            ' The stylesheet is read through an XmlReader over the in-memory string, because Load
            ' needs parsed XML rather than raw text.
            xrs = System.Xml.XmlReader.Create(New StringReader(xslt))
            ' Compiling must finish before Transform is called; a malformed stylesheet throws
            ' here, and no HTML reaches the browser.
            trans.Load(xrs)

            '*** Build target XmlReader - This is the source XML to be transformed *** 

            Using output = New System.IO.StringWriter()

                ' Reads the customer XML from memory in the same way as the stylesheet.
                Dim xr = System.Xml.XmlReader.Create(New StringReader(xmls))
                ' No argument list is passed (Nothing), so the stylesheet works purely from the
                ' source XML. The output is written as text into the StringWriter.
                trans.Transform(xr, Nothing, output)

                Dim op As String = output.ToString()
                ' Cached so that wbCustomerVIew_DocumentCompleted can put the same HTML back if
                ' the browser reports a near-empty document.
                strBrowserText = op.ToString()
                ' Setting DocumentText makes the WebBrowser load the HTML and raise
                ' DocumentCompleted when it finishes.
                wbCustomerVIew.DocumentText = op.ToString()
            End Using
        Catch ex As Exception
            ' Shows the full exception text, including the stack trace, for XML or XSLT load and
            ' transform failures.
            MessageBox.Show(ex.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Re-applies the cached HTML when the browser finishes loading a document that is almost
    ''' empty. This covers cases where the DocumentText assignment in CreateHTML did not stick.
    ''' </summary>
    Private Sub wbCustomerVIew_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbCustomerVIew.DocumentCompleted


        Try


            ' Under 15 characters is treated as "no real content". Since assigning DocumentText
            ' raises DocumentCompleted again, the loop stops only once the browser holds 15 or
            ' more characters.
            If wbCustomerVIew.DocumentText.Length < 15 Then
                ' strBrowserText comes from the last successful CreateHTML; before that call it
                ' holds whatever the field was initialised with elsewhere in the class.
                wbCustomerVIew.DocumentText = strBrowserText
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' After each binding, orders the proof rows newest first through the underlying view, so the
    ''' ordering follows the data rather than a clicked column header.
    ''' </summary>
    Private Sub dgvProof_DataBindingComplete(ByVal sender As Object, ByVal e As DataGridViewBindingCompleteEventArgs) Handles dgvProof.DataBindingComplete
        Try

            If Not dgvProof.DataSource Is Nothing Then
                ' Expects the grid's DataSource to be a DataView. Any exception in this handler is
                ' discarded without a message.
                Dim view As DataView = dgvProof.DataSource
                ' Needs a CreatedDate column in the view; DESC puts the most recently created
                ' proof on top.
                view.Sort = "CreatedDate DESC"

            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Turns the date picker's up/down spin buttons on only for month/year calendar cells, so users
    ''' step through the month and year instead of opening a full calendar.
    ''' </summary>
    Private Sub dgvProofField_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles dgvProofField.EditingControlShowing
        Try


            ' Because of Option Compare Text, the format test ignores case, so "mm/YYYY" would
            ' also match. Exceptions raised anywhere in this handler are discarded by the empty
            ' Catch.
            If e.Control.GetType() = GetType(CalendarEditingControl) AndAlso DirectCast(e.Control, CalendarEditingControl).CustomFormat = "MM/yyyy" Then
                'show up/down buttons of datetimepicker controls
                DirectCast(e.Control, CalendarEditingControl).ShowUpDown = True
            Else
                'no up down buttons with other column types
                DirectCast(e.Control, CalendarEditingControl).ShowUpDown = False
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Recolours the proof grid whenever a new data source is attached, so expiry highlighting
    ''' always follows the rows currently shown.
    ''' </summary>
    Private Sub dgvProof_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvProof.DataSourceChanged
        ' Called here rather than in DataBindingComplete, so colouring follows each change of
        ' source.
        ColourProofGridByCheckingProofValidTillDate()

    End Sub
    ''' <summary>
    ''' Sorts the proof grid by CreatedDate, newest first, then marks every row whose ProofValidTill
    ''' date is before today. Such a row gets a red background, and its Select cell becomes
    ''' read-only so an expired proof cannot be ticked. Rows with no expiry date (DBNull) are left
    ''' as they are.
    ''' </summary>
    Private Sub ColourProofGridByCheckingProofValidTillDate()
        Try

            ' With no data source there are no rows to sort or colour.
            If dgvProof.DataSource IsNot Nothing Then
                ' Sorted through the grid before the loop, so the styles are set on rows in the
                ' order the user sees.
                dgvProof.Sort(dgvProof.Columns("CreatedDate"), System.ComponentModel.ListSortDirection.Descending)

                ' Each row is checked on its own. Rows that are not expired keep whatever style
                ' they already had, because this loop only ever sets red and read-only.
                For Each eachrow As DataGridViewRow In dgvProof.Rows()
                    ' Compares against Now.Date, which is midnight at the start of today. A proof
                    ' valid until yesterday passes this test, while one valid until any time today
                    ' does not.
                    If Not IsDBNull(eachrow.Cells("ProofValidTill").Value) AndAlso CDate(eachrow.Cells("ProofValidTill").Value) < Now.Date Then
                        ' A second check on the calendar day, so a proof whose validity ends today
                        ' is never marked.
                        If CDate(eachrow.Cells("ProofValidTill").Value).Date <> Now.Date Then
                            ' The red background marks the whole row as an expired proof.
                            eachrow.DefaultCellStyle.BackColor = Color.Red
                            ' Locks selection of the expired proof; it needs a column named
                            ' "Select" in the grid.
                            eachrow.Cells("Select").ReadOnly = True
                        End If
                    End If


                Next
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Stops the wizard from closing in edit mode while the phone number box is empty.
    ''' </summary>
    Private Sub frmSaleConnectionWizardMVNO_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Both comparisons are case-insensitive under Option Compare Text, so a form titled "Edit
        ' Connection" also triggers the check. A phone number made only of spaces is not empty and
        ' passes.
        If Me.Text = "edit connection" And txtPhoneNo.Text = "" Then
            ' Tells the user why the close was refused before cancelling it.
            mCommon.MsgBox("Please fill the phone number before closing the wizard!", MsgBoxStyle.Exclamation, "calritro connect")
            ' Cancelling keeps the form open; any other close path still goes through this check.
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Records, in tpo, which position each known wizard tab currently holds in tcConectionWizard,
    ''' so code can find tabs even when some are hidden or reordered.
    ''' </summary>
    Private Sub AssignTabOrder()
        ' -10 is the sentinel for "tab not present". Every slot is reset first, so a tab removed
        ' since the last call is not left with a stale index.
        tpo.tpgCustomer = -10
        tpo.tpgProduct = -10
        tpo.tpgCreditCheck = -10
        tpo.tpgBoltons = -10
        tpo.tpgProofs = -10

        ' Walks the tabs by index; the index found is what gets stored, so a Customer tab in third
        ' position stores 2.
        For i As Integer = 0 To tcConectionWizard.TabCount - 1
            ' TabPage.ToString returns "TabPage: {" plus the tab's Text plus "}", so each case
            ' rebuilds that form around the translated caption.
            Select Case tcConectionWizard.TabPages(i).ToString
                ' Captions are translated with mCommon.TranslateText, so the match works in
                ' whichever language the tabs display. With Option Compare Text it also ignores
                ' case. A tab whose caption matches none of the cases leaves its slot at -10.
                Case "TabPage: {" & mCommon.TranslateText("Customer", "") & "}"
                    tpo.tpgCustomer = i
                Case "TabPage: {" & mCommon.TranslateText("Deal / Package", "") & "}"
                    tpo.tpgProduct = i
                Case "TabPage: {" & mCommon.TranslateText("CreditCheck", "") & "}"
                    tpo.tpgCreditCheck = i
                Case "TabPage: {" & mCommon.TranslateText("Bolt-ons", "") & "}"
                    tpo.tpgBoltons = i
                Case "TabPage: {" & mCommon.TranslateText("Proofs", "") & "}"
                    tpo.tpgProofs = i
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Maps a wizard tab to itself if AssignTabOrder found that tab in the tab control, and to
    ''' Nothing otherwise. For example, if the Bolt-ons tab was not present, tpo.tpgBoltons stays
    ''' -10 and asking for tpBoltons returns Nothing.
    ''' </summary>
    Private Function GetSelectedTab(ByVal tpToValidate As TabPages) As TabPages
        ' Only the five listed tabs are handled. Any other value reaches the end of the function
        ' and also returns the default value.
        Select Case tpToValidate
            Case TabPages.tpCustomer
                If tpo.tpgCustomer <> -10 Then
                    Return TabPages.tpCustomer
                Else
                    ' For an enum return type, Nothing becomes the enum's zero value, so a missing
                    ' tab comes back as that value rather than as a null.
                    Return Nothing
                End If
            Case TabPages.tpProduct
                If tpo.tpgProduct <> -10 Then
                    Return TabPages.tpProduct
                Else
                    Return Nothing
                End If
            Case TabPages.tpCreditCheck
                If tpo.tpgCreditCheck <> -10 Then
                    Return TabPages.tpCreditCheck
                Else
                    Return Nothing
                End If
            Case TabPages.tpBoltons
                If tpo.tpgBoltons <> -10 Then
                    Return TabPages.tpBoltons
                Else
                    Return Nothing
                End If
            Case TabPages.tpProofs
                If tpo.tpgProofs <> -10 Then
                    Return TabPages.tpProofs
                Else
                    Return Nothing
                End If
        End Select
    End Function
    ''' <summary>
    ''' Attached to the grid's MouseUp event but does nothing when it runs.
    ''' </summary>
    Private Sub dgvProof_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvProof.MouseUp
    End Sub
    ''' <summary>
    ''' Having a DataError handler attached stops the DataGridView from showing its default error
    ''' dialog. Formatting or parsing errors in dgvProof are therefore ignored silently.
    ''' </summary>
    Private Sub dgvProof_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvProof.DataError

    End Sub

    ''' <summary>
    ''' Redirects editing of ProofFieldValue cells whose DataTypeID is a card type or a bill type to
    ''' a frmTypeSelect dialog. The chosen description becomes the cell value and the chosen type
    ''' goes in the cell's Tag. All other cells edit normally.
    ''' </summary>
    Private Sub dgvProofField_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgvProofField.CellBeginEdit
        ' Shows a wait cursor while the dialog work runs; it is reset to the arrow at the end of
        ' the method.
        Cursor = Cursors.WaitCursor
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            ' Only the ProofFieldValue column is redirected; the header row and header column
            ' (index -1) were already excluded above.
            If e.ColumnIndex = dgvProofField.Columns("ProofFieldValue").Index Then
                If dgvProofField.Rows.Count > 0 Then

                    ' A DataTypeID that is Nothing skips the dialog. With a card type, the dialog
                    ' opens without a TypeCategory being set, so it uses the form's own default.
                    If dgvProofField.Rows(e.RowIndex).Cells("DataTypeID").Value IsNot Nothing AndAlso dgvProofField.Rows(e.RowIndex).Cells("DataTypeID").Value = DataType.CardType Then
                        ' A fresh dialog is created for each edit, so no earlier selection is
                        ' carried over.
                        Dim frm As New frmTypeSelect
                        ' Only OK writes back; on Cancel the cell keeps its previous value and
                        ' Tag.
                        If DialogResult.OK = frm.ShowDialog() Then
                            dgvProofField.Rows(e.RowIndex).Cells("ProofFieldValue").Value = frm.SelectedTypeDescription
                            ' The Tag holds the selected type, while the Value shows its
                            ' description, so code that saves the proof can read the type from the
                            ' Tag.
                            dgvProofField.Rows(e.RowIndex).Cells("ProofFieldValue").Tag = frm.SelectedType
                        End If
                        ' A form shown with ShowDialog is not disposed when it closes, so it is
                        ' disposed here explicitly.
                        frm.Dispose()
                        ' Cancelling the edit stops the built-in text editor from opening, whether
                        ' the dialog returned OK or not.
                        e.Cancel = True
                    End If
                    ' Checked separately rather than with Else, but a cell has only one
                    ' DataTypeID, so at most one of the two dialogs opens for the same edit.
                    If dgvProofField.Rows(e.RowIndex).Cells("DataTypeID").Value IsNot Nothing AndAlso dgvProofField.Rows(e.RowIndex).Cells("DataTypeID").Value = DataType.BillType Then
                        Dim frm As New frmTypeSelect
                        ' Setting TypeCategory before ShowDialog makes the dialog list bill types
                        ' instead of its default list.
                        frm.TypeCategory = DataType.BillType

                        If DialogResult.OK = frm.ShowDialog() Then
                            dgvProofField.Rows(e.RowIndex).Cells("ProofFieldValue").Value = frm.SelectedTypeDescription
                            dgvProofField.Rows(e.RowIndex).Cells("ProofFieldValue").Tag = frm.SelectedType
                        End If
                        frm.Dispose()
                        e.Cancel = True
                    End If
                End If

            End If
        End If
        ' Restores the normal cursor on every path through the method, including edits that were
        ' not redirected.
        Cursor = Cursors.Arrow
    End Sub
End Class
