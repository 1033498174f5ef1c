Option Strict Off
Option Explicit On 
''' <summary>
''' A Module's members are shared and visible across the project without qualification, so these
''' constants can be used by name alone.
''' </summary>
Module Variables
    'global setting
    Public Const SN_PATTERN As String = "ASSIGNSERIALNUMBERPATTERN"
    Public Const SN_TYPE As String = "ASSIGNSERIALNUMBERTYPE"
    Public Const ASSIGNSN_RULE As String = "ASSIGNSNRULE"
    Public Const DECREASE_PO As String = "DECREMENTOLDPO"
    Public Const VALIDATE_PART As String = "VALIDATEPART"
    Public Const COMPLETEUNIT As String = "COMPLETEUNIT"

    ''' <summary>
    ''' The _STA names go with UNT-StateChanged and the _STATUS names with UNT-StatusChanged;
    ''' SERIALNUMBER and COMMENT are the same in both.
    ''' </summary>
    Public Const XML_SERIALNUMBER_STA As String = "SERIALNUMBER"
    Public Const XML_NEWSTATE_STA As String = "NEWSTATE"
    Public Const XML_OLDSTATE_STA As String = "OLDSTATE"
    Public Const XML_COMMENT_STA As String = "COMMENT"
    Public Const XML_STATECHANGED_STA As String = "STATECHANGED"
    Public Const ACTIONNAME_STA As String = "UNT-StateChanged"

    Public Const XML_SERIALNUMBER_STATUS As String = "SERIALNUMBER"
    ''' <summary>
    ''' The value is NEWSTATUS even though the name ends in STATE, so code must match on the value.
    ''' </summary>
    Public Const XML_NEWSTATE_STATUS As String = "NEWSTATUS"
    Public Const XML_OLDSTATE_STATUS As String = "OLDSTATUS"
    Public Const XML_COMMENT_STATUS As String = "COMMENT"
    Public Const XML_STATUSCHANGED_STATUS As String = "STATUSCHANGED"
    Public Const ACTIONNAME_STATUS As String = "UNT-StatusChanged"

    ''' <summary>
    ''' Unlike the all-capital values above, this one is mixed case. Under VB's default Option
    ''' Compare Binary, string comparison is case-sensitive, so only this exact spelling matches.
    ''' </summary>
    Public Const ENFORCEDREASON As String = "EnforcedReason"
    Public Const PNVALIDATE As String = "PNVALIDATE"

End Module
