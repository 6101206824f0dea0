''' <summary>
''' Pairs a Boolean error flag with its message text; defaults are False and Nothing.
''' </summary>
Public Structure strucRet
    Public blnERROR As Boolean
    Public strErr_msg As String
End Structure
