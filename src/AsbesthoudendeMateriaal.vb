''' <summary>
''' Holds eight string properties with the BAH_ prefix. The constructor assigns each parameter to
''' the property in the same position, so callers must pass the values in that exact order. Nothing
''' is validated or converted, so any string, including Nothing, is kept as given. NietAhBron has
''' the same layout under the BNH_ prefix.
''' </summary>
Public Class AsbesthoudendeMateriaal
    Property BAH_TYPE As String
    Property BAH_ASBESTHOUDEND As String
    Property BAH_BINDING As String
    Property BAH_BEVESTIGINGMETHODE As String
    Property BAH_VERWIJDERINGMETHODE As String
    Property BAH_RISICOKLASSE As String
    Property BAH_AANBEVOLENMAATREGEL As String
    Property BAH_TOELICHTING As String

    Sub New(ByVal aBah_type As String,
            ByVal aBah_asbesthoudend As String,
            ByVal aBah_binding As String,
            ByVal aBah_bevestigingmethode As String,
            ByVal aBah_verwijderingmethode As String,
            ByVal aBah_risicoklasse As String,
            ByVal aBah_aanbevolenmaatregel As String,
            ByVal aBah_toelichting As String)
        BAH_TYPE = aBah_type
        BAH_ASBESTHOUDEND = aBah_asbesthoudend
        BAH_BINDING = aBah_binding
        BAH_BEVESTIGINGMETHODE = aBah_bevestigingmethode
        BAH_VERWIJDERINGMETHODE = aBah_verwijderingmethode
        BAH_RISICOKLASSE = aBah_risicoklasse
        BAH_AANBEVOLENMAATREGEL = aBah_aanbevolenmaatregel
        BAH_TOELICHTING = aBah_toelichting
    End Sub
End Class
