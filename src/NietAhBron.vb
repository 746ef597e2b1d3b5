''' <summary>
''' Holds eight string properties with the BNH_ prefix, laid out exactly like the BAH_ properties of
''' AsbesthoudendeMateriaal, with the same order, constructor shape and lack of validation. Neither
''' class inherits from the other or implements an interface, so code that handles both must map
''' each property separately. A change to one layout doesn't carry over to the other.
''' </summary>
Public Class NietAhBron
    Property BNH_TYPE As String
    Property BNH_ASBESTHOUDEND As String
    Property BNH_BINDING As String
    Property BNH_BEVESTIGINGMETHODE As String
    Property BNH_VERWIJDERINGMETHODE As String
    Property BNH_RISICOKLASSE As String
    Property BNH_AANBEVOLENMAATREGEL As String
    Property BNH_TOELICHTING As String

    Sub New(ByVal aBnh_type As String,
            ByVal aBnh_asbesthoudend As String,
            ByVal aBnh_binding As String,
            ByVal aBnh_bevestigingmethode As String,
            ByVal aBnh_verwijderingmethode As String,
            ByVal aBnh_risicoklasse As String,
            ByVal aBnh_aanbevolenmaatregel As String,
            ByVal aBnh_toelichting As String)
        BNH_TYPE = aBnh_type
        BNH_ASBESTHOUDEND = aBnh_asbesthoudend
        BNH_BINDING = aBnh_binding
        BNH_BEVESTIGINGMETHODE = aBnh_bevestigingmethode
        BNH_VERWIJDERINGMETHODE = aBnh_verwijderingmethode
        BNH_RISICOKLASSE = aBnh_risicoklasse
        BNH_AANBEVOLENMAATREGEL = aBnh_aanbevolenmaatregel
        BNH_TOELICHTING = aBnh_toelichting
    End Sub
End Class
