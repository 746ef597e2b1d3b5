''' <summary>
''' Holds a project's number, location type, address, place, start and end day-month-year values and
''' an NEN2991 field, all as plain strings with no parsing or checks. The constructor fills six of
''' these in parameter order. PRJ_LOCPLAATS is not a parameter, so it stays Nothing until a caller
''' sets it through its property.
''' </summary>
Public Class AsbestProject

    'Bevat info over adres, projectnummer etc.

    Property PRJ_LAVSNR As String 'LAVS-projectnummer
    Property PRJ_LOCTYPE As String 'Type locatie
    Property PRJ_LOCADRES As String 'Adresgegevens
    Property PRJ_LOCPLAATS As String 'Plaatsnaam
    Property PRJ_START_DDMMYY As String 'Dag maand jaar
    Property PRJ_EIND_DDMMYY As String
    Property PRJ_NEN2991 As String

    Sub New(
            ByVal aPrj_lavsnr As String,
            ByVal aPrj_loctype As String,
            ByVal aPrj_locadres As String,
            ByVal aPrj_start_ddmmyy As String,
            ByVal aPrj_eind_ddmmyy As String,
            ByVal aPrj_nen2991 As String
     )
        PRJ_LAVSNR = aPrj_lavsnr
        PRJ_LOCTYPE = aPrj_loctype
        PRJ_LOCADRES = aPrj_locadres
        PRJ_START_DDMMYY = aPrj_start_ddmmyy
        PRJ_EIND_DDMMYY = aPrj_eind_ddmmyy
        PRJ_NEN2991 = aPrj_nen2991
    End Sub

End Class
