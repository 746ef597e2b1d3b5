''' <summary>
''' Holds five string properties, assigned in constructor parameter order. MON_PERCASBEST is stored
''' as text rather than a number, so no numeric range is enforced on it.
''' </summary>
Public Class Monster
    Property MON_CODE As String
    Property MON_BRON As String
    Property MON_PERCASBEST As String
    Property MON_TOELICHTING As String
    Property MON_LABANALYSENR As String

    Sub New(ByVal aMon_code As String,
            ByVal aMon_bron As String,
            ByVal aMon_percasbest As String,
            ByVal aMon_toelichting As String,
            ByVal aMon_labanalysenr As String)
        MON_CODE = aMon_code
        MON_BRON = aMon_bron
        MON_PERCASBEST = aMon_percasbest
        MON_TOELICHTING = aMon_toelichting
        MON_LABANALYSENR = aMon_labanalysenr
    End Sub
End Class
