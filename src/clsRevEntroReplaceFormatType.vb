''' <summary>
''' One rule of the replace list: strOldValue is replaced by strNewValue in artists, titles or
''' both. The public members are the XML element names of the saved list, so they keep these names.
''' </summary>
Public Class clsRevEntroReplaceFormatType

    Public Enum StndrdRplcmntsApplyOn
        BOTH
        ARTIST_ONLY
        TITLE_ONLY
    End Enum

    Public Enum StndrdRplcmntsTypeReplace
        GENERAL
        CASE_RELATED
    End Enum

    Public strOldValue As String
    Public strNewValue As String
    Public blnCompareValuesCaseSensitive As Boolean
    Public blnReplaceIfItStartsAtPhrase As Boolean
    Public blnReplaceIfItEndsAtPhrase As Boolean
    Public ApplyOn As StndrdRplcmntsApplyOn
    Public TypeReplace As StndrdRplcmntsTypeReplace
    Public blnExactMatch As Boolean

    ''' <summary>
    ''' XmlSerializer builds each rule through this constructor, then sets the members.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal strOldValue As String, ByVal strNewValue As String, ByVal blnCompareValuesCaseSensitive As Boolean, _
                   ByVal blnReplaceIfItStartsAtPhrase As Boolean, ByVal blnReplaceIfItEndsAtPhrase As Boolean, _
                   ByVal ApplyOn As StndrdRplcmntsApplyOn, ByVal TypeReplace As StndrdRplcmntsTypeReplace, ByVal blnExactMatch As Boolean)
        Me.strOldValue = strOldValue
        Me.strNewValue = strNewValue
        Me.blnCompareValuesCaseSensitive = blnCompareValuesCaseSensitive
        Me.blnReplaceIfItStartsAtPhrase = blnReplaceIfItStartsAtPhrase
        Me.blnReplaceIfItEndsAtPhrase = blnReplaceIfItEndsAtPhrase
        Me.ApplyOn = ApplyOn
        Me.TypeReplace = TypeReplace
        Me.blnExactMatch = blnExactMatch
    End Sub

End Class
