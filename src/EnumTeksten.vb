''' <summary>
''' Supplies readable display texts for uppercase enum-style keys, with one Sub per category. Each
''' Sub takes a caller-owned Dictionary(Of String, String) and appends its fixed key/text pairs with
''' Add. Nothing is returned, cleared or read, so a caller builds a lookup by passing a dictionary
''' to one or more Subs, in any order. Add rejects duplicate keys, so one dictionary can only take
''' categories whose keys don't overlap. No Sub can run twice on the same dictionary. Subs without
''' an access modifier are Public in a VB class, so these can be called from outside despite the
''' region name.
''' </summary>
Public Class EnumTeksten

#Region "Prive subs"

    ''' <summary>
    ''' Readable text for "EnumMeldingType"
    ''' </summary>
    Sub Enum_MELDING(ByRef aEnumTeksten As Dictionary(Of String, String))
        ' Passing Nothing makes this first Add throw a NullReferenceException before any entry is
        ' stored.
        aEnumTeksten.Add("INVENTARISATIE", "Inventarisatie")
        aEnumTeksten.Add("VERWIJDERING", "Verwijdering")
    End Sub

    ''' <summary>
    ''' Readable text for EnumTitel
    ''' </summary>
    Sub Enum_TITEL(ByRef aEnumTeksten As Dictionary(Of String, String))
        ' Looking up "MENEER" returns "Meneer". Keys match case-sensitively unless the caller
        ' created the dictionary with another comparer.
        aEnumTeksten.Add("MENEER", "Meneer")
        aEnumTeksten.Add("MEVROUW", "Mevrouw")
    End Sub

    ''' <summary>
    ''' Readable text for EnumLocatieType
    ''' </summary>
    Sub Enum_LOCATIE(ByRef aEnumTeksten As Dictionary(Of String, String))
        ' Enum_DOCUMENT also adds OVERIGE, so these two Subs can't fill one dictionary. Whichever
        ' runs second throws an ArgumentException at OVERIGE, after its earlier keys are already
        ' stored.
        aEnumTeksten.Add("AGRARISCHE_BEDRIJFSGEBOUWEN", "Agrarische bedrijfsgebouwen")
        aEnumTeksten.Add("FABRIEK", "Fabriek")
        aEnumTeksten.Add("FLATS", "Flat(s)")
        aEnumTeksten.Add("KANTOOR", "Kantoor")
        aEnumTeksten.Add("OVERIGE", "Overige")
        aEnumTeksten.Add("SCHOOL", "School")
        aEnumTeksten.Add("WONING", "Woning")
    End Sub

    ''' <summary>
    ''' The three INVENTARISEERDER keys are distinct strings, so all of them add without conflict.
    ''' Only the display text carries the Type A, Type B and NEN 2991 distinction.
    ''' </summary>
    Sub Enum_OPDRACHT_TYPE(ByRef aEnumTeksten As Dictionary(Of String, String))
        aEnumTeksten.Add("COORDINATIE", "Coordinatie")
        aEnumTeksten.Add("INVENTARISEERDER", "Inventarisatie (Type A)")
        aEnumTeksten.Add("INVENTARISEERDER_TYPEB", "Inventarisatie (Type B)")
        aEnumTeksten.Add("INVENTARISEERDER_NEN2991", "NEN 2991 Onderzoek")
        aEnumTeksten.Add("VERWIJDERAAR", "Verwijdering")
        aEnumTeksten.Add("EINDMETING", "Eindmeting")
        aEnumTeksten.Add("STORT", "Stort")
    End Sub

    Sub Enum_INVENTARISATIE(ByRef aEnumTeksten As Dictionary(Of String, String))
        aEnumTeksten.Add("GEDEELTELIJKE_INVENTARISATIE", "Gedeeltelijke inventarisatie")
        aEnumTeksten.Add("VOLLEDIGE_INVENTARISATIE", "Volledige inventarisatie")
    End Sub

    ''' <summary>
    ''' OVERIGE is added last here. If the dictionary already holds OVERIGE, for example from
    ''' Enum_LOCATIE, the first eight entries are stored before Add throws.
    ''' </summary>
    Sub Enum_DOCUMENT(ByRef aEnumTeksten As Dictionary(Of String, String))
        aEnumTeksten.Add("FOTO_BRON", "Foto bron")
        aEnumTeksten.Add("INVENTARISATIERAPPORT", "Inventarisatierapport")
        aEnumTeksten.Add("NEN2991RAPPORT", "NEN2991 rapport")
        aEnumTeksten.Add("PLATTEGROND", "Plattegrond")
        aEnumTeksten.Add("VRIJGAVECERTIFICAAT", "Vrijgavecertificaat")
        aEnumTeksten.Add("AFKEURING", "Afkeuringscertificaat")
        aEnumTeksten.Add("STORTBON", "Stortbon")
        aEnumTeksten.Add("GELEIDEBILJET", "Geleidebiljet")
        aEnumTeksten.Add("OVERIGE", "Overige")
    End Sub

    ''' <summary>
    ''' Enum_NEN2991ONDERZOEK adds exactly the same two pairs. Calling both Subs on one dictionary
    ''' makes the second throw at KLEEFMONSTER, its first key, so that call adds nothing.
    ''' </summary>
    Sub Enum_ONDERZOEK(ByRef aEnumTeksten As Dictionary(Of String, String))
        aEnumTeksten.Add("KLEEFMONSTER", "Kleefmonster")
        aEnumTeksten.Add("MATERIAALMONSTER", "Materiaalmonster")
    End Sub

    ''' <summary>
    ''' Same keys and texts as Enum_ONDERZOEK, so each of the two Subs needs its own dictionary.
    ''' </summary>
    Sub Enum_NEN2991ONDERZOEK(ByRef aEnumTeksten As Dictionary(Of String, String))
        aEnumTeksten.Add("KLEEFMONSTER", "Kleefmonster")
        aEnumTeksten.Add("MATERIAALMONSTER", "Materiaalmonster")
    End Sub

    ''' <summary>
    ''' Readable text for EnumAsbestHoudend
    ''' </summary>
    Sub Enum_ASBESTHOUDEND(ByRef aEnumTeksten As Dictionary(Of String, String))
        ' Four keys. The display text is returned exactly as it is stored here, character for
        ' character.
        aEnumTeksten.Add("JA", "Ja")
        aEnumTeksten.Add("INTECHNIUM", "JA (Installatie Intechnium),")
        aEnumTeksten.Add("NEE", "Nee")
        aEnumTeksten.Add("VERDACHT", "Verdacht")
    End Sub

    ''' <summary>
    ''' Readable text for EnumAardMateriaal
    ''' </summary>
    Sub Enum_AARD_MATERIAAL(ByRef aEnumTeksten As Dictionary(Of String, String))
        ' Enum_ONDERZOEK_BEVESTIGINGS_METHODE, Enum_ASBEST_MAATREGEL, Enum_ASBEST_ADVIES,
        ' Enum_ASBEST_VERWIJDERING_METHODE and Enum_SMA_RISICO_KLASSE also add NVT as "N.v.t.".
        ' NVT is the first key in each of these Subs, so running a second one on the same
        ' dictionary throws before it adds anything.
        aEnumTeksten.Add("NVT", "N.v.t.")
        aEnumTeksten.Add("HECHTGEBONDEN", "Hechtgebonden")
        aEnumTeksten.Add("NIET_HECHTGEBONDEN", "Niet hechtgebonden")
    End Sub

    ''' <summary>
    ''' Twenty keys in total. NVT is the only key here that another Sub also adds, so a conflict
    ''' with those lists stops this Sub at its first Add.
    ''' </summary>
    Sub Enum_ONDERZOEK_BEVESTIGINGS_METHODE(ByRef aEnumTeksten As Dictionary(Of String, String))
        aEnumTeksten.Add("NVT", "N.v.t.")
        aEnumTeksten.Add("GEHANGEN", "Gehangen")
        aEnumTeksten.Add("GEKIT", "Gekit")
        aEnumTeksten.Add("GEKLEMD", "Geklemd")
        aEnumTeksten.Add("GEKLEMD_TUSSEN_FLENZEN_PAKKING", "Geklemd tussen flenzen (pakkingen)")
        aEnumTeksten.Add("GELIJMD", "Gelijmd")
        aEnumTeksten.Add("GEMETSELD", "Gemetseld")
        aEnumTeksten.Add("GENIET", "Geniet")
        aEnumTeksten.Add("GESCHILDERD", "Geschilderd")
        aEnumTeksten.Add("GESCHROEFD", "Geschroefd")
        aEnumTeksten.Add("GESMEERD", "Gesmeerd")
        aEnumTeksten.Add("GESPIJKERD", "Gespijkerd")
        aEnumTeksten.Add("GESPOTEN", "Gespoten")
        aEnumTeksten.Add("GESTORT", "Gestort")
        aEnumTeksten.Add("GESTUCT", "Gestuct")
        aEnumTeksten.Add("GEWIKKELD", "Gewikkeld")
        aEnumTeksten.Add("LOS", "Los")
        aEnumTeksten.Add("MET_POPNAGELS", "Met popnagels")
        aEnumTeksten.Add("ONBEKEND", "Onbekend")
        aEnumTeksten.Add("VERWERKT", "Verwerkt")
    End Sub
    ''' <summary>
    ''' Readable text for EnumAsbestCondities
    ''' </summary>
    Sub Enum_ASBEST_CONDITIE(ByRef aEnumTeksten As Dictionary(Of String, String))
        aEnumTeksten.Add("NIET_VERWEERD", "Niet verweerd")
        aEnumTeksten.Add("VERWEERD", "Verweerd")
        aEnumTeksten.Add("STERK_VERWEERD", "Sterk verweerd")
    End Sub

    ''' <summary>
    ''' M3 and STUKS also appear in Enum_ASBEST_EENHEID_VOLUME with the same texts, so the two unit
    ''' lists need separate dictionaries.
    ''' </summary>
    Sub Enum_ASBEST_EENHEID(ByRef aEnumTeksten As Dictionary(Of String, String))
        aEnumTeksten.Add("M", "M")
        aEnumTeksten.Add("M2", "M2")
        aEnumTeksten.Add("M3", "M3")
        aEnumTeksten.Add("STUKS", "Stuks")
    End Sub

    ''' <summary>
    ''' ML and L are added first. On a dictionary already filled by Enum_ASBEST_EENHEID, those two
    ''' are stored and the third Add, at M3, throws.
    ''' </summary>
    Sub Enum_ASBEST_EENHEID_VOLUME(ByRef aEnumTeksten As Dictionary(Of String, String))
        aEnumTeksten.Add("ML", "milliliter")
        aEnumTeksten.Add("L", "liter")
        aEnumTeksten.Add("M3", "M3")
        aEnumTeksten.Add("STUKS", "Stuks")
    End Sub

    Sub Enum_ASBEST_HOEVEELHEID(ByRef aEnumTeksten As Dictionary(Of String, String))
        aEnumTeksten.Add("BEREKENDE_HOEVEELHEID", "Berekende hoeveelheid")
        aEnumTeksten.Add("GEMETEN_HOEVEELHEID", "Gemeten hoeveelheid")
        aEnumTeksten.Add("GESCHATTE_HOEVEELHEID", "Geschatte hoeveelheid")
    End Sub

    ''' <summary>
    ''' Readable text for EnumAsbestMaatregel
    ''' </summary>
    Sub Enum_ASBEST_MAATREGEL(ByRef aEnumTeksten As Dictionary(Of String, String))
        aEnumTeksten.Add("NVT", "N.v.t.")
        aEnumTeksten.Add("DIRECTE_SANERING_NOODZAKELIJK", "Directe sanering noodzakelijk")
        aEnumTeksten.Add("OPSTELLEN_BEHEERSPLAN_SANERING_OP_TERMIJN_NOODZAKELIJK", "Opstellen beheersplan sanering op termijn noodzakelijk")
    End Sub

    ''' <summary>
    ''' NEN_2991_EN_TYPE_B_INVENTARISATIE is its own key for the combination, because each key maps
    ''' to exactly one text.
    ''' </summary>
    Sub Enum_ASBEST_ADVIES(ByRef aEnumTeksten As Dictionary(Of String, String))
        aEnumTeksten.Add("NVT", "N.v.t.")
        aEnumTeksten.Add("NEN_2991_ONDERZOEK", "NEN 2991 onderzoek")
        aEnumTeksten.Add("TYPE_B_INVENTARISATIE", "Type B inventarisatie")
        aEnumTeksten.Add("NEN_2991_EN_TYPE_B_INVENTARISATIE", "NEN2991 en Type B inventarisatie")
    End Sub

    ''' <summary>
    ''' Readable text for EnumVerwijderingKeuze
    ''' </summary>
    Sub Enum_ASBEST_VERWIJDERING_KEUZE(ByRef aEnumTeksten As Dictionary(Of String, String))
        ' GEEN_ACTIE_ONDERNEMEN is also the first key of Enum_VERVOLG_ONDERZOEKS_KEUZE, so those
        ' two Subs conflict immediately on a shared dictionary.
        aEnumTeksten.Add("GEEN_ACTIE_ONDERNEMEN", "Geen actie ondernemen")
        aEnumTeksten.Add("ASBEST_VERWIJDEREN", "Asbest verwijderen")
    End Sub

    ''' <summary>
    ''' Readable text for EnumVerwerkingsMethode
    ''' </summary>
    Sub Enum_ASBEST_VERWIJDERING_METHODE(ByRef aEnumTeksten As Dictionary(Of String, String))
        aEnumTeksten.Add("NVT", "N.v.t.")
        aEnumTeksten.Add("BUITENSANERING", "Buitensanering")
        aEnumTeksten.Add("CONTAINMENT", "Containment")
        aEnumTeksten.Add("DIRECT_VERPAKKEN", "Direct verpakken")
    End Sub

    ''' <summary>
    ''' Readable text for EnumPercentage
    ''' </summary>
    Sub Enum_PERCENTAGE(ByRef aEnumTeksten As Dictionary(Of String, String))
        ' GEEN_ASBEST shows as "-", the same text that Enum_VEZELS_INDICATOR gives GEEN. Texts may
        ' repeat across keys; only keys must be unique. The bands use a decimal comma:
        ' NULCOMMAEEN_TOT_TWEEPROCENT gives "0,1-2%". Neighbouring bands share their boundary
        ' value in the text, as with 2 in "0,1-2%" and "2-5%".
        aEnumTeksten.Add("GEEN_ASBEST", "-")
        aEnumTeksten.Add("NULCOMMAEEN_TOT_TWEEPROCENT", "0,1-2%")
        aEnumTeksten.Add("TWEE_TOT_VIJFPROCENT", "2-5%")
        aEnumTeksten.Add("VIJF_TOT_TIENPROCENT", "5-10%")
        aEnumTeksten.Add("TIEN_TOT_VIJFTIENPROCENT", "10-15%")
        aEnumTeksten.Add("VIJFTIEN_TOT_DERTIGPROCENT", "15-30%")
        aEnumTeksten.Add("DERTIG_TOT_ZESTIGPROCENT", "30-60%")
        aEnumTeksten.Add("GROTER_DAN_ZESTIGPROCENT", "> 60%")
    End Sub

    ''' <summary>
    ''' Readable text for EnumRisicoKlasse
    ''' </summary>
    Sub Enum_SMA_RISICO_KLASSE(ByRef aEnumTeksten As Dictionary(Of String, String))
        ' The class number appears only in the key and the text. Nothing here parses it or
        ' compares classes.
        aEnumTeksten.Add("NVT", "N.v.t.")
        aEnumTeksten.Add("RISICOKLASSE_1", "Risicoklasse 1")
        aEnumTeksten.Add("RISICOKLASSE_2", "Risicoklasse 2")
        aEnumTeksten.Add("RISICOKLASSE_3", "Risicoklasse 3")
    End Sub

    ''' <summary>
    ''' Readable text for EnumVerwijderingsResultaat
    ''' </summary>
    Sub Enum_VERWIJDERING_RESULTAAT(ByRef aEnumTeksten As Dictionary(Of String, String))
        aEnumTeksten.Add("DUURZAAM_VERPAKT", "Duurzaam verpakt")
        aEnumTeksten.Add("VERWIJDERD", "Verwijderd")
        aEnumTeksten.Add("NIET_VERWIJDERD", "Niet verwijderd")
        aEnumTeksten.Add("DEELS_VERWIJDERD", "Deels verwijderd")
    End Sub

    ''' <summary>
    ''' Readable text for EnumVervolgOnderzoekKeuze
    ''' </summary>
    Sub Enum_VERVOLG_ONDERZOEKS_KEUZE(ByRef aEnumTeksten As Dictionary(Of String, String))
        aEnumTeksten.Add("GEEN_ACTIE_ONDERNEMEN", "Geen actie ondernemen")
        aEnumTeksten.Add("VERVOLGONDERZOEK_UITVOEREN", "Vervolgonderzoek uitvoeren")
    End Sub

    ''' <summary>
    ''' Readable text for EnumVezelsIndicator
    ''' </summary>
    Sub Enum_VEZELS_INDICATOR(ByRef aEnumTeksten As Dictionary(Of String, String))
        ' Lookups return only the symbol, from "-" through "+/-" and "+" to "++". Code that later
        ' needs the level must keep the key.
        aEnumTeksten.Add("GEEN", "-")
        aEnumTeksten.Add("SPOREN", "+/-")
        aEnumTeksten.Add("DUIDELIJK", "+")
        aEnumTeksten.Add("VEEL", "++")
    End Sub

#End Region

End Class
