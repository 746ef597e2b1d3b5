Public Class BouwkundigeEenheid
    ''' <summary>
    ''' Only the String setters below write these fields, so they hold a String or Nothing and the
    ''' CStr in each getter cannot fail.
    ''' </summary>
    Private _BEH_NAAM As Object
    Private _BEH_TOELICHTING As Object

    Property BEH_NAAM As String
        Get
            Return CStr(_BEH_NAAM)
        End Get
        Set(value As String)
            _BEH_NAAM = value
        End Set
    End Property

    Property BEH_TOELICHTING As String
        Get
            Return CStr(_BEH_TOELICHTING)
        End Get
        Set(value As String)
            _BEH_TOELICHTING = value
        End Set
    End Property

    Sub New(
            ByVal aBeh_naam As String,
            ByVal aBeh_toelichting As String
    )
        BEH_NAAM = aBeh_naam
        BEH_TOELICHTING = aBeh_toelichting
    End Sub
End Class
