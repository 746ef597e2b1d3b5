''' <summary>
''' Holds seven string properties, filled in parameter order by the constructor with no checks or
''' conversion. BRL_AANTAL and BRL_HOEVEELHEID are strings too, so any counting or arithmetic needs
''' the caller to parse them first.
''' </summary>
Public Class LocatieAhBron
    Property BRL_TYPE As String
    Property BRL_NAAM As String
    Property BRL_BE As String
    Property BRL_CONDITIE As String
    Property BRL_AANTAL As String
    Property BRL_HOEVEELHEID As String
    Property BRL_TOELICHTING As String

    Sub New(ByVal aBrl_type As String,
            ByVal aBrl_naam As String,
            ByVal aBrl_be As String,
            ByVal aBrl_conditie As String,
            ByVal aBrl_aantal As String,
            ByVal aBrl_hoeveelheid As String,
            ByVal aBrl_toelichting As String)
        BRL_TYPE = aBrl_type
        BRL_NAAM = aBrl_naam
        BRL_BE = aBrl_be
        BRL_CONDITIE = aBrl_conditie
        BRL_AANTAL = aBrl_aantal
        BRL_HOEVEELHEID = aBrl_hoeveelheid
        BRL_TOELICHTING = aBrl_toelichting
    End Sub
End Class
