Imports Microsoft.VisualBasic.ApplicationServices

Namespace My
    Partial Class MyApplication
    End Class
End Namespace
