''' <summary>
''' Holds two string values, BEH_NAAM and BEH_TOELICHTING, each readable and writable through its
''' property and both set together by the constructor.
''' </summary>
Public Class BouwkundigeEenheid
    Private _BEH_NAAM As String
    Private _BEH_TOELICHTING As String

    Property BEH_NAAM As String
        Get
            Return _BEH_NAAM
        End Get
        Set(value As String)
            _BEH_NAAM = value
        End Set
    End Property

    Property BEH_TOELICHTING As String
        Get
            Return _BEH_TOELICHTING
        End Get
        Set(value As String)
            _BEH_TOELICHTING = value
        End Set
    End Property

    Sub New(
            ByVal aBeh_naam As String,
            ByVal aBeh_toelichting As String
    )
        ' Goes through the property setters, which store the arguments unchanged, so Nothing or
        ' empty strings are kept exactly as passed.
        BEH_NAAM = aBeh_naam
        BEH_TOELICHTING = aBeh_toelichting
    End Sub
End Class
