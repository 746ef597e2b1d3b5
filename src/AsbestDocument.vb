''' <summary>
''' Stores a document type and a document name as two strings, both set by the constructor.
''' </summary>
Public Class AsbestDocument
    Property DOC_TYPE As String
    Property DOC_NAAM As String

    Sub New(ByVal aDoc_type As String,
            ByVal aDoc_naam As String)
        DOC_TYPE = aDoc_type
        DOC_NAAM = aDoc_naam
    End Sub
End Class
