''' <summary>
''' Which result fields the server lists for a built query (wsMain.QueryResultFieldList): those of
''' a plain SQL preview or those a marketing campaign's prospect list keeps.
''' </summary>
Public Enum QueryResultType As Integer
    Sql = 1
    MarketingCampaign = 3
End Enum

''' <summary>
''' How frmCampaignSearchForSetup is opened: a standard search picks campaigns into the caller's table.
''' </summary>
Public Enum CampaignSearchType As Integer
    StandardSearch = 1
End Enum

''' <summary>
''' The permission level asked of frmUserRightsValidate.VerifyUserRight: read only is 1 (2 is the
''' full right the other callers pass).
''' </summary>
Public Enum UserRightsCheckType As Integer
    cReadOnly = 1
End Enum

''' <summary>
''' The rights frmCallView asks for before it opens a prospect: the customer area (function
''' 1025) at the select (read) level.
''' </summary>
Public Class UserRightsBaseclass
    Public Enum eAreaOf As Integer
        Customer = 1025
    End Enum
    Public Enum eAccessRight As Integer
        [Select] = 1
    End Enum
End Class

''' <summary>
''' A lead's customer type (CustomerTypeID) as frmLeads tests it.
''' </summary>
Public Enum enumCustomerType As Short
    Personal = 1
    Corporate = 2
End Enum

''' <summary>
''' The customer type of a lead's created customer (CustomerTypeID).
''' </summary>
Public Enum CustomerTypeEnum As Short
    ePersonal = 1
    eCorporate = 2
End Enum

''' <summary>
''' The customer screens whose view right frmLeads checks before it opens a lead's customer: the
''' personal customer (function 1025, as the customer panel) and the corporate customer.
''' </summary>
Public Enum USERCONTROLID As Integer
    PERSONALCUSTOMERDETAILS = 1025
    CORPORATECUSTOMERDETAILS = 1026
End Enum

''' <summary>
''' The view (read) level of a right.
''' </summary>
Public Enum ACESSRIGHTS As Integer
    VIEW = 1
End Enum

''' <summary>
''' Functions of tblEmployeeFunction (an employee's granted functions) that screens test by name:
''' replying to an internal message, releasing an allocated purchase order.
''' </summary>
Public Enum FunctionID As Integer
    eReplyMessage = 1170
    ReleaseAllocatedPO = 1062
    ' Employees allowed several sales to the same mobile number (frmRetailNew.16; INVENTED number).
    MultipleSalesToSameMobile = 1179
End Enum
