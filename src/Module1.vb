''' <summary>
''' Shared fields carry data between forms: each dialog reads or fills its own group and sets the
''' matching OK flag to tell its caller it was confirmed.
''' </summary>
Module Module1

    Public SMTPusername As String
    Public SMTPpassword As String
    Public SMTPOK As Boolean

    Public mailTOstring As String
    Public mailSUBJECTstring As String
    Public mailTEXTstring As String
    Public RalverenMailOK As Boolean

    Public AddnewsiteOK As Boolean
    Public AddnewsiteURL As String
    Public AddnewsiteEmail As String
    Public AddnewsiteLinkBack As String
    Public AddnewsiteGroup As String
    Public AddnewsiteTitle As String
    Public AddnewsiteDescr As String

End Module
