' Reads an asbestos inventory XML file and fills a Word template with its data. ReadData loads the
' file and picks the most recently reported melding and its parent inventarisatie. It translates
' coded values through dictionaries that EnumTeksten fills, and returns one project object plus
' six collections of row objects, each holding at least one entry, which may be blank.
' ConvertXML2Word calls ReadData, starts Word through COM and creates a document from the
' template. It then replaces each "<#Name#>" marker with the readable property of that name, first
' for the project in the body and the header, then for each collection through VerwerkSubItems. On
' success Word is left visible with the filled document; on failure a Word instance it started is
' quit without saving.
Imports Word = Microsoft.Office.Interop.Word

Public Class XML2Word

#Region "read data"

    ''' <summary>
    ''' Returns the text of child tcKey1 of toElement, or the text of that child's own child tcKey2
    ''' when tcKey2 is given. It returns "" when tcKey1 is absent. The Catch also turns a missing
    ''' tcKey2 child, whose Value access on Nothing throws, into "", so callers always get a string
    ''' and never Nothing.
    ''' </summary>
    Public Function ReadElementValue(ByVal toElement As XElement, ByVal tcKey1 As String, ByVal tcKey2 As String) As String
        Try
            Dim loElement As XElement = toElement.Element(tcKey1)

            If loElement Is Nothing Then
                Return ""
            End If

            If String.IsNullOrEmpty(tcKey2) Then
                Return loElement.Value
            Else
                Return loElement.Element(tcKey2).Value
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Fills toPrj and appends to the six collections from the XML file tcFile; nothing is cleared
    ''' first, so the caller passes empty collections. Each collection ends with at least one entry:
    ''' when a section has no data, one all-blank object is added, so the Word step still has one
    ''' item whose values blank out its markers. Reads of id, locatie and the location-type lookup
    ''' are unguarded and raise out of this method when the element or code is missing.
    ''' </summary>
    Public Sub ReadData(ByRef tcFile As String, ByRef toPrj As AsbestProject, ByRef toPrjMon As Collection, ByRef toBE As Collection, ByRef toAHMat As Collection, ByRef toAHLoc As Collection, ByRef toNietAhBron As Collection, ByRef toPrjDocs As Collection)

        Dim loBouwEenheid As BouwkundigeEenheid
        Dim loAHMateriaal As AsbesthoudendeMateriaal
        Dim loAHLoc As LocatieAhBron
        Dim loNietAhBron As NietAhBron
        Dim loDocument As AsbestDocument
        Dim loMonster As Monster

        ' Each dictionary is passed to its EnumTeksten method and is later used with Item to turn
        ' an XML code, the "naam" child, into display text. Item throws for a code that is not
        ' present, so most lookups below sit in Try blocks that fall back to "".
        Dim loVertalingen As New EnumTeksten()
        Dim loVertAARD_MATERIAAL As New Dictionary(Of String, String)
        Dim loVertASBEST_ADVIES As New Dictionary(Of String, String)
        Dim loVertASBEST_CONDITIE As New Dictionary(Of String, String)
        Dim loVertASBEST_EENHEID As New Dictionary(Of String, String)
        Dim loVertASBEST_EENHEID_VOLUME As New Dictionary(Of String, String)
        Dim loVertASBEST_HOEVEELHEID As New Dictionary(Of String, String)
        Dim loVertASBEST_MAATREGEL As New Dictionary(Of String, String)
        Dim loVertASBEST_VERWIJDERING_KEUZE As New Dictionary(Of String, String)
        Dim loVertASBEST_VERWIJDERING_METHODE As New Dictionary(Of String, String)
        Dim loVertASBESTHOUDEND As New Dictionary(Of String, String)
        Dim loVertDOCUMENT As New Dictionary(Of String, String)
        Dim loVertINVENTARISATIE As New Dictionary(Of String, String)
        Dim loVertLOCATIE As New Dictionary(Of String, String)
        Dim loVertMELDING As New Dictionary(Of String, String)
        Dim loVertONDERZOEK As New Dictionary(Of String, String)
        Dim loVertNEN2991 As New Dictionary(Of String, String)
        Dim loVertONDERZOEK_BEVESTIGINGS_METHODE As New Dictionary(Of String, String)
        Dim loVertOPDRACHT_TYPE As New Dictionary(Of String, String)
        Dim loVertPERCENTAGE As New Dictionary(Of String, String)
        Dim loVertSMA_RISICO_KLASSE As New Dictionary(Of String, String)
        Dim loVertTITEL As New Dictionary(Of String, String)
        Dim loVertVERVOLG_ONDERZOEKS_KEUZE As New Dictionary(Of String, String)
        Dim loVertVERWIJDERING_RESULTAAT As New Dictionary(Of String, String)
        Dim loVertVEZELS_INDICATOR As New Dictionary(Of String, String)


        loVertalingen.Enum_AARD_MATERIAAL(loVertAARD_MATERIAAL)
        loVertalingen.Enum_ASBEST_ADVIES(loVertASBEST_ADVIES)
        loVertalingen.Enum_ASBEST_CONDITIE(loVertASBEST_CONDITIE)
        loVertalingen.Enum_ASBEST_EENHEID(loVertASBEST_EENHEID)
        loVertalingen.Enum_ASBEST_EENHEID_VOLUME(loVertASBEST_EENHEID_VOLUME)
        loVertalingen.Enum_ASBEST_HOEVEELHEID(loVertASBEST_HOEVEELHEID)
        loVertalingen.Enum_ASBEST_MAATREGEL(loVertASBEST_MAATREGEL)
        loVertalingen.Enum_ASBEST_VERWIJDERING_KEUZE(loVertASBEST_VERWIJDERING_KEUZE)
        loVertalingen.Enum_ASBEST_VERWIJDERING_METHODE(loVertASBEST_VERWIJDERING_METHODE)
        loVertalingen.Enum_ASBESTHOUDEND(loVertASBESTHOUDEND)
        loVertalingen.Enum_DOCUMENT(loVertDOCUMENT)
        loVertalingen.Enum_INVENTARISATIE(loVertINVENTARISATIE)
        loVertalingen.Enum_LOCATIE(loVertLOCATIE)
        loVertalingen.Enum_MELDING(loVertMELDING)
        loVertalingen.Enum_ONDERZOEK(loVertONDERZOEK)
        loVertalingen.Enum_NEN2991ONDERZOEK(loVertNEN2991)
        loVertalingen.Enum_ONDERZOEK_BEVESTIGINGS_METHODE(loVertONDERZOEK_BEVESTIGINGS_METHODE)
        loVertalingen.Enum_OPDRACHT_TYPE(loVertOPDRACHT_TYPE)
        loVertalingen.Enum_PERCENTAGE(loVertPERCENTAGE)
        loVertalingen.Enum_SMA_RISICO_KLASSE(loVertSMA_RISICO_KLASSE)
        loVertalingen.Enum_TITEL(loVertTITEL)
        loVertalingen.Enum_VERVOLG_ONDERZOEKS_KEUZE(loVertVERVOLG_ONDERZOEKS_KEUZE)
        loVertalingen.Enum_VERWIJDERING_RESULTAAT(loVertVERWIJDERING_RESULTAAT)
        loVertalingen.Enum_VEZELS_INDICATOR(loVertVEZELS_INDICATOR)

        Dim lcDate As String
        Dim ldDate As Date

        'Project gegevens
        Dim xmlFile As XElement = XElement.Load(tcFile)
        ' id is read without a check, so a file without it raises here; ConvertXML2Word treats an
        ' empty id as failure.
        toPrj.PRJ_LAVSNR = xmlFile.Element("id").Value

        ' The location type is translated with Item outside any Try, so an unknown code raises out
        ' of ReadData. The address joins straat and huisnummer with one space.
        toPrj.PRJ_LOCTYPE = loVertLOCATIE.Item(xmlFile.Element("locatie").Element("type").Element("naam").Value)
        toPrj.PRJ_LOCADRES = xmlFile.Element("locatie").Element("adres").Element("straat").Value & " " & xmlFile.Element("locatie").Element("adres").Element("huisnummer").Value
        toPrj.PRJ_LOCPLAATS = xmlFile.Element("locatie").Element("adres").Element("plaats").Value

        ' Collects every melding of every inventarisatie, newest datumGemeld first, with its
        ' start, its eind and the id of its parent inventarisatie. The sort compares the date text
        ' as strings, so "newest first" holds only when that text sorts chronologically, as a
        ' year-first form does.
        Dim loAllMeldingen = From melding In xmlFile.Elements("inventarisaties").Elements("meldingen") Order By melding.Element("datumGemeld").Value Descending Select melding, Start = melding.Element("start").Value, Eind = melding.Element("eind").Value, InvID = melding.Parent.Element("id").Value

        ' Without any melding no inventarisatie can be chosen, so the dates and NEN2991 are blank
        ' and each collection gets one blank entry. plaatsAanduidingen and bijlages, which don't
        ' depend on an inventarisatie, are also skipped in this case.
        If loAllMeldingen.Count = 0 Then
            toPrj.PRJ_START_DDMMYY = ""
            toPrj.PRJ_EIND_DDMMYY = ""
            toPrj.PRJ_NEN2991 = ""
            toBE.Add(New BouwkundigeEenheid("", ""))
            toAHMat.Add(New AsbesthoudendeMateriaal("", "", "", "", "", "", "", ""))
            toAHLoc.Add(New LocatieAhBron("", "", "", "", "", "", ""))
            toNietAhBron.Add(New NietAhBron("", "", "", "", "", "", "", ""))
            toPrjDocs.Add(New AsbestDocument("", ""))
            toPrjMon.Add(New Monster("", "", "", "", ""))
        Else
            'start en eind van de laatst gemelde melding
            Dim loLastMelding = loAllMeldingen.First

            ' CDate parses with the current culture. ToString("ddMMyyyy") gives eight digits: day
            ' at 0-1, month at 2-3, year at 4-7. The substrings are re-joined with literal
            ' slashes, so the result reads dd/MM/yyyy whatever the culture's date separator is;
            ' eind is built the same way.
            ldDate = CDate(loLastMelding.Start)
            lcDate = ldDate.ToString("ddMMyyyy")
            toPrj.PRJ_START_DDMMYY = lcDate.Substring(0, 2) & "/" & lcDate.Substring(2, 2) & "/" & lcDate.Substring(4, 4)

            ldDate = CDate(loLastMelding.Eind)
            lcDate = ldDate.ToString("ddMMyyyy")
            toPrj.PRJ_EIND_DDMMYY = lcDate.Substring(0, 2) & "/" & lcDate.Substring(2, 2) & "/" & lcDate.Substring(4, 4)

            'nen2991 van laatste ingevoerde melding
            Dim loInventarisaties = From inv In xmlFile.Elements("inventarisaties") Select inv
            ' Picks the inventarisatie whose id equals the parent id of the latest melding. A
            ' match exists because InvID was read from that parent; with duplicate ids, First
            ' takes the earliest in document order. All sources and samples below come from this
            ' one inventarisatie only.
            Dim loLastInv = (From inv In loInventarisaties Where inv.Element("id") = loLastMelding.InvID).First

            toPrj.PRJ_NEN2991 = loLastInv.Element("nen2991").Value


            'BOUWKUNDIGE EENHEID
            Dim loPlaatsAanduidingen = From plaatsaanduiding In xmlFile.Elements("plaatsAanduidingen") Select plaatsaanduiding

            loBouwEenheid = Nothing

            ' Adds one BouwkundigeEenheid per top-level plaatsAanduidingen element, taking its
            ' elementen text; the second constructor argument is always "".
            If loPlaatsAanduidingen.Count = 0 Then
                toBE.Add(New BouwkundigeEenheid("", ""))
            Else
                For Each ent In loPlaatsAanduidingen
                    loBouwEenheid = New BouwkundigeEenheid(ReadElementValue(ent, "elementen", ""), "")
                    toBE.Add(loBouwEenheid)
                Next
            End If
            '
            'AH MATERIAAL
            Dim loBronnen = From bron1 In loLastInv.Elements("bronnen").Elements("brontype") Where (bron1.Element("asbesthoudend").Element("naam") = "JA" Or bron1.Element("asbesthoudend").Element("naam") = "VERDACHT") Select bron1

            ' loBronnen holds the brontype elements whose asbesthoudend code is JA or VERDACHT.
            ' The filter reads asbesthoudend/naam without a check, so a brontype without
            ' asbesthoudend raises while the query is enumerated by Count.
            loAHMateriaal = Nothing

            Dim lcName As String = ""
            Dim lcAH As String = ""
            Dim lcMat As String = ""
            Dim lcMtd As String = ""
            Dim lcMTDV As String = ""
            Dim lcSMA As String = ""
            Dim lcMtr As String = ""
            Dim lcOpm As String = ""

            If loBronnen.Count = 0 Then
                toAHMat.Add(New AsbesthoudendeMateriaal("", "", "", "", "", "", "", ""))
            Else
                For Each ent In loBronnen

                    Try
                        lcName = ReadElementValue(ent, "naam", "")
                    Catch
                        lcName = ""
                    End Try

                    Try
                        ' When ReadElementValue yields a code that is not in the dictionary, Item
                        ' throws and the Catch leaves lcAH as "". Each coded field in this loop
                        ' follows the same pattern, and each is reassigned on every pass, so no
                        ' value carries over from the previous source.
                        lcAH = loVertASBESTHOUDEND.Item(ReadElementValue(ent, "asbesthoudend", "naam"))
                    Catch
                        lcAH = ""
                    End Try

                    Try
                        lcMat = loVertAARD_MATERIAAL.Item(ReadElementValue(ent, "aardMateriaal", "naam"))
                    Catch
                        lcMat = ""
                    End Try

                    Try
                        lcMtd = loVertONDERZOEK_BEVESTIGINGS_METHODE.Item(ReadElementValue(ent, "bevestigingsmethode", "naam"))
                    Catch
                        lcMtd = ""
                    End Try

                    Try
                        lcMTDV = loVertASBEST_VERWIJDERING_METHODE.Item(ReadElementValue(ent, "verwijderingsMethode", "naam"))
                    Catch
                        lcMTDV = ""
                    End Try

                    Try
                        lcSMA = loVertSMA_RISICO_KLASSE.Item(ReadElementValue(ent, "smaRisicoKlasse", "naam"))
                    Catch
                        lcSMA = ""
                    End Try

                    Try
                        lcMtr = loVertASBEST_MAATREGEL.Item(ReadElementValue(ent, "aanbevolenMaatregel", "naam"))
                    Catch
                        lcMtr = ""
                    End Try

                    ' No remark is read from the XML, so every material gets "".
                    lcOpm = ""

                    loAHMateriaal = New AsbesthoudendeMateriaal(lcName, lcAH, lcMat, lcMtd, lcMTDV, lcSMA, lcMtr, lcOpm)
                    toAHMat.Add(loAHMateriaal)

                Next
            End If
            '
            'AH LOCATIE
            loAHLoc = Nothing

            Dim lcBrontype As String = ""
            Dim lcBron As String = ""
            Dim lcPlaats As String = ""
            Dim lcConclusie As String = ""
            Dim lcAanwezigd As String = ""
            Dim lcHoeveelheid As String = ""
            Dim lcOpmerking As String = ""

            ' Locations take the whole bronnen element, not just its brontype. Unlike the material
            ' list, they also include sources whose code is JA_INTECHNIUM.
            Dim loAHLocaties = From bron In loLastInv.Elements("bronnen") Where (bron.Element("brontype").Element("asbesthoudend").Element("naam") = "JA" Or bron.Element("brontype").Element("asbesthoudend").Element("naam") = "VERDACHT" Or bron.Element("brontype").Element("asbesthoudend").Element("naam") = "JA_INTECHNIUM") Select bron

            If loAHLocaties.Count = 0 Then
                toAHLoc.Add(New LocatieAhBron("", "", "", "", "", "", ""))
            Else
                For Each ent In loAHLocaties

                    Try
                        ' The brontype name is stored as it stands, without translation.
                        lcBrontype = ReadElementValue(ent, "brontype", "naam")
                    Catch
                        lcBrontype = ""
                    End Try

                    Try
                        lcBron = ent.Element("bron").Value
                    Catch
                        lcBron = ""
                    End Try

                    Try
                        lcPlaats = ent.Element("plaats").Element("plaatsAanduiding").Element("elementenAsString").Value
                    Catch
                        lcPlaats = ""
                    End Try

                    Try
                        lcConclusie = loVertASBEST_CONDITIE.Item(ent.Element("conclusie").Element("conditie").Element("naam").Value)
                    Catch
                        lcConclusie = ""
                    End Try

                    Try
                        lcAanwezigd = ent.Element("plaats").Element("hoeveelheid").Element("aantal").Value
                    Catch
                        lcAanwezigd = ""
                    End Try

                    Try
                        ' The size and the translated unit are joined with a space; for example,
                        ' afmeting "12" with a unit code that translates to U gives "12 U". A
                        ' missing size, a missing unit or an unknown unit code blanks the whole
                        ' field.
                        lcHoeveelheid = ent.Element("plaats").Element("hoeveelheid").Element("afmeting").Value & " " & loVertASBEST_EENHEID.Item(ent.Element("plaats").Element("hoeveelheid").Element("eenheidType").Element("naam").Value)
                    Catch
                        lcHoeveelheid = ""
                    End Try

                    ' lcOpmerking is never assigned after its declaration, so every location's
                    ' remark is "".
                    loAHLoc = New LocatieAhBron(lcBrontype, lcBron, lcPlaats, lcConclusie, lcAanwezigd, lcHoeveelheid, lcOpmerking)
                    toAHLoc.Add(loAHLoc)

                Next
            End If

            '
            'Niet AH BRON
            Dim loNietAhBronnen = From bron1 In loLastInv.Elements("bronnen").Elements("brontype") Where bron1.Element("asbesthoudend").Element("naam") = "NEE" Select bron1

            ' loNietAhBronnen holds the brontype elements with code NEE. A code other than JA,
            ' VERDACHT, JA_INTECHNIUM or NEE lands in none of the three lists, and JA_INTECHNIUM
            ' lands only in the location list.
            loNietAhBron = Nothing

            Dim lcNaam As String = ""
            Dim lcAHWaarde As String = ""
            Dim lcMatWaarde As String = ""
            Dim lcMerWaarde As String = ""
            Dim lcMtdVwWaarde As String = ""
            Dim lcSmaWaarde As String = ""
            Dim lcMtrWaarde As String = ""
            Dim lcOpWaarde As String = ""

            If loNietAhBronnen.Count = 0 Then
                toNietAhBron.Add(New NietAhBron("", "", "", "", "", "", "", ""))

            Else
                For Each ent In loNietAhBronnen

                    Try
                        lcNaam = ent.Element("naam").Value
                    Catch
                        lcNaam = ""
                    End Try

                    Try
                        lcAHWaarde = loVertASBESTHOUDEND.Item(ent.Element("asbesthoudend").Element("naam").Value)
                    Catch
                        lcAHWaarde = ""
                    End Try

                    Try
                        lcMatWaarde = loVertAARD_MATERIAAL.Item(ent.Element("aardMateriaal").Element("naam").Value)
                    Catch
                        lcMatWaarde = ""
                    End Try

                    Try
                        lcMerWaarde = loVertONDERZOEK_BEVESTIGINGS_METHODE.Item(ent.Element("bevestigingsmethode").Element("naam").Value)
                    Catch
                        lcMerWaarde = ""
                    End Try

                    Try
                        lcMtdVwWaarde = loVertASBEST_VERWIJDERING_METHODE.Item(ent.Element("verwijderingsMethode").Element("naam").Value)
                    Catch
                        lcMtdVwWaarde = ""
                    End Try

                    Try
                        lcSmaWaarde = loVertSMA_RISICO_KLASSE.Item(ent.Element("smaRisicoKlasse").Element("naam").Value)
                    Catch
                        lcSmaWaarde = ""
                    End Try

                    Try
                        lcMtrWaarde = loVertASBEST_MAATREGEL.Item(ent.Element("aanbevolenMaatregel").Element("naam").Value)
                    Catch
                        lcMtrWaarde = ""
                    End Try

                    lcOpWaarde = ""

                    loNietAhBron = New NietAhBron(lcNaam, lcAHWaarde, lcMatWaarde, lcMerWaarde, lcMtdVwWaarde, lcSmaWaarde, lcMtrWaarde, lcOpWaarde)
                    toNietAhBron.Add(loNietAhBron)

                Next


            End If


            'documenten
            Dim loBijlages = From bijlage In xmlFile.Elements("bijlages") Select bijlage
            Dim lcDt As String = ""
            Dim lcBn As String = ""

            ' Documents come from the top-level bijlages, not from the chosen inventarisatie. Each
            ' gets a translated documentType and its bestandsNaam, with "" for either part that
            ' fails.
            If loBijlages.Count = 0 Then
                toPrjDocs.Add(New AsbestDocument("", ""))
            Else
                For Each doc In loBijlages
                    Try
                        lcDt = loVertDOCUMENT.Item(doc.Element("documentType").Element("naam").Value)
                    Catch ex As Exception
                        lcDt = ""
                    End Try

                    Try
                        lcBn = doc.Element("bestandsNaam").Value
                    Catch ex As Exception
                        lcBn = ""
                    End Try

                    loDocument = New AsbestDocument(lcDt, lcBn)
                    toPrjDocs.Add(loDocument)
                Next
            End If
            '
            ' monsters
            '
            Dim loMonsters = From monster In loLastInv.Elements("monsterZaak").Elements("monsters") Select monster

            ' loMonsters holds the monsters elements under monsterZaak of the chosen
            ' inventarisatie. lcMLoc and lcMOpm are never assigned, so each sample's location and
            ' remark stay "".
            loMonster = Nothing

            Dim lcMCode As String = ""
            Dim lcMBron As String = ""
            Dim lcMInho As String = ""
            Dim lcMLoc As String = ""
            Dim lcMOpm As String = ""
            Dim lcMOplaag As String = ""

            If loMonsters.Count = 0 Then
                toPrjMon.Add(New Monster("", "", "", "", ""))
            Else
                For Each ent As XElement In loMonsters
                    Try
                        lcMCode = ent.Element("code").Value
                    Catch ex As Exception
                        lcMCode = ""
                    End Try

                    Try
                        lcMBron = ent.Element("bron").Element("bron").Value
                    Catch ex As Exception
                        lcMBron = ""
                    End Try

                    ' lcMInho collects one line per asbestos type found in the sample. lcMOplaag
                    ' is reused as scratch space for each type's translated percentage.
                    lcMInho = ""

                    Try
                        ' GEEN_ASBEST, a missing element and an untranslatable code all yield "",
                        ' and an empty value adds no line.
                        lcMOplaag = ent.Element("actinoliet").Value
                        If lcMOplaag = "GEEN_ASBEST" Then
                            lcMOplaag = ""
                        Else
                            lcMOplaag = loVertPERCENTAGE.Item(lcMOplaag)
                        End If
                    Catch ex As Exception
                        lcMOplaag = ""
                    End Try
                    If Not String.IsNullOrEmpty(lcMOplaag) Then
                        ' A CRLF goes before each line except the first. Example: actinoliet
                        ' GEEN_ASBEST, amosiet translating to A and chrysotiel translating to C
                        ' give "Amosiet A" & vbCrLf & "Chrysotiel C". With all six types at
                        ' GEEN_ASBEST the contents stay "".
                        If Not String.IsNullOrEmpty(lcMInho) Then lcMInho += vbCrLf
                        lcMInho += "Actinoliet " + lcMOplaag
                    End If

                    '
                    Try
                        lcMOplaag = ent.Element("amosiet").Value
                        If (lcMOplaag = "GEEN_ASBEST") Then
                            lcMOplaag = ""
                        Else
                            lcMOplaag = loVertPERCENTAGE.Item(lcMOplaag)
                        End If
                    Catch ex As Exception
                        lcMOplaag = ""
                    End Try
                    If Not String.IsNullOrEmpty(lcMOplaag) Then
                        If Not String.IsNullOrEmpty(lcMInho) Then lcMInho += vbCrLf
                        lcMInho += "Amosiet " + lcMOplaag
                    End If

                    '
                    Try
                        lcMOplaag = ent.Element("anthophylliet").Value
                        If (lcMOplaag = "GEEN_ASBEST") Then
                            lcMOplaag = ""
                        Else
                            lcMOplaag = loVertPERCENTAGE.Item(lcMOplaag)
                        End If
                    Catch ex As Exception
                        lcMOplaag = ""
                    End Try
                    If Not String.IsNullOrEmpty(lcMOplaag) Then
                        If Not String.IsNullOrEmpty(lcMInho) Then lcMInho += vbCrLf
                        lcMInho += "Anthophylliet " + lcMOplaag
                    End If

                    '
                    Try
                        lcMOplaag = ent.Element("chrysotiel").Value
                        If (lcMOplaag = "GEEN_ASBEST") Then
                            lcMOplaag = ""
                        Else
                            lcMOplaag = loVertPERCENTAGE.Item(lcMOplaag)
                        End If
                    Catch ex As Exception
                        lcMOplaag = ""
                    End Try
                    If Not String.IsNullOrEmpty(lcMOplaag) Then
                        If Not String.IsNullOrEmpty(lcMInho) Then lcMInho += vbCrLf
                        lcMInho += "Chrysotiel " + lcMOplaag
                    End If

                    '
                    Try
                        lcMOplaag = ent.Element("crocidoliet").Value
                        If (lcMOplaag = "GEEN_ASBEST") Then
                            lcMOplaag = ""
                        Else
                            lcMOplaag = loVertPERCENTAGE.Item(lcMOplaag)
                        End If
                    Catch ex As Exception
                        lcMOplaag = ""
                    End Try
                    If Not String.IsNullOrEmpty(lcMOplaag) Then
                        If Not String.IsNullOrEmpty(lcMInho) Then lcMInho += vbCrLf
                        lcMInho += "Crocidoliet " + lcMOplaag
                    End If

                    '
                    Try
                        lcMOplaag = ent.Element("tremoliet").Value
                        If (lcMOplaag = "GEEN_ASBEST") Then
                            lcMOplaag = ""
                        Else
                            lcMOplaag = loVertPERCENTAGE.Item(lcMOplaag)
                        End If
                    Catch ex As Exception
                        lcMOplaag = ""
                    End Try
                    If Not String.IsNullOrEmpty(lcMOplaag) Then
                        If Not String.IsNullOrEmpty(lcMInho) Then lcMInho += vbCrLf
                        lcMInho += "Tremoliet " + lcMOplaag
                    End If

                    loMonster = New Monster(lcMCode, lcMBron, lcMInho, lcMLoc, lcMOpm)

                    toPrjMon.Add(loMonster)

                Next
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Returns True once the document is filled and Word is shown. Returns False when the XML
    ''' yields an empty id, when Word can't be started or when the template can't be opened.
    ''' Exceptions from ReadData are not caught here and pass to the caller.
    ''' </summary>
    Public Function ConvertXML2Word(tcXMLFile As String, tcWordTemplate As String) As Boolean

        Dim loPrj As New AsbestProject("", "", "", "", "", "")

        Dim loPrjMon As New Collection
        Dim loBE As New Collection
        Dim loAHMat As New Collection
        Dim loAhCollection As New Collection
        Dim loNietAhBron As New Collection
        Dim loPrjDocs As New Collection

        Dim llOke As Boolean = True

        ' llOke is True at this point, so ReadData always runs; each later step runs only while
        ' llOke stays True.
        If llOke Then
            ReadData(tcXMLFile, loPrj, loPrjMon, loBE, loAHMat, loAhCollection, loNietAhBron, loPrjDocs)
            ' An empty id counts as unusable data, and Word is then never started.
            If String.IsNullOrEmpty(loPrj.PRJ_LAVSNR) Then llOke = False
        End If
        '
        Dim llHideApp As Boolean = False
        If llOke Then
            Dim oWrd As Word.Application = Nothing
            Dim oWrdDoc As Word.Document = Nothing

            Try
                ' Late-bound CreateObject starts a Word instance through COM. Screen updating
                ' stays off while the document is filled, and llHideApp records that an instance
                ' exists, so the failure path can quit it.
                oWrd = CType(CreateObject("Word.Application"), Word.Application)
                oWrd.ScreenUpdating = False
                llHideApp = True
            Catch
                llOke = False
            End Try
            '
            If llOke Then
                Try
                    ' Documents.Add creates a new unsaved document based on tcWordTemplate.
                    oWrdDoc = oWrd.Documents.Add(tcWordTemplate)
                Catch
                    llOke = False
                End Try
            End If
            '
            If llOke Then
                ' Markers take the form "<#Name#>", where Name is a readable property of
                ' AsbestProject. MatchCase False lets a marker's case differ from the property
                ' name.
                For Each penProp In loPrj.GetType.GetProperties
                    If penProp.CanRead Then
                        ' This is the body pass. SetRange(0,0) puts the selection at the start of
                        ' the story, so the search begins at the top.
                        oWrd.ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekMainDocument
                        With oWrd.Selection
                            .SetRange(0, 0)
                            .Find.Text = "<#" & penProp.Name & "#>"
                            .Find.MatchCase = False
                            .Find.MatchWholeWord = False
                            .Find.ClearFormatting()
                            ' Each successful Execute selects the next match. The end of the match
                            ' is recorded before its text is replaced, and the selection is
                            ' collapsed there, so the next Execute searches onward instead of
                            ' matching the same spot. Every occurrence gets the value.
                            While .Find.Execute
                                Dim lnNewPos As Integer = .Range.End
                                .Text = penProp.GetValue(loPrj)
                                .SetRange(lnNewPos, lnNewPos)
                            End While
                        End With
                        '

                        oWrd.ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekCurrentPageHeader
                        ' A second pass for the same property runs in the header of the current
                        ' page, since the body search does not reach header text.
                        With oWrd.Selection
                            .SetRange(0, 0)
                            .Find.Text = "<#" & penProp.Name & "#>"
                            .Find.MatchCase = False
                            .Find.MatchWholeWord = False
                            .Find.ClearFormatting()
                            While .Find.Execute
                                Dim lnNewPos As Integer = .Range.End
                                .Text = penProp.GetValue(loPrj)
                                .SetRange(lnNewPos, lnNewPos)
                            End While
                        End With
                    End If
                Next

                '
                VerwerkSubItems(loPrjMon, oWrd)
                ' Each call starts its search from the top, so a marker name shared by two item
                ' classes is filled by whichever collection runs first, and the project pass above
                ' runs before all of them.
                VerwerkSubItems(loBE, oWrd)
                VerwerkSubItems(loAHMat, oWrd)
                VerwerkSubItems(loAhCollection, oWrd)
                VerwerkSubItems(loNietAhBron, oWrd)
                VerwerkSubItems(loPrjDocs, oWrd)

            End If
            'home
            If llOke Then
                ' HomeKey with wdStory moves the cursor to the start of the document; Word is then
                ' shown and left open with the unsaved document.
                oWrd.Selection.HomeKey(Unit:=Word.WdUnits.wdStory, Extend:=Nothing)
                oWrd.ScreenUpdating = True
                oWrd.Visible = True
            Else
                If llHideApp Then
                    ' Reached only when Word was started but a later step failed; Quit(False)
                    ' closes it without saving.
                    oWrd.Quit(False)
                End If
            End If
        End If
        Return llOke
    End Function


    ''' <summary>
    ''' Fills one collection into the main document. For each item and each readable property, it
    ''' searches for the first "&lt;#Name#&gt;" from the top. A match inside a table row makes that
    ''' row a template: the row is copied so there is one row per item, and each row is filled from
    ''' one item. A match outside a table is replaced by the current item's value, so successive
    ''' items fill successive occurrences. Any error ends processing silently, and ConvertXML2Word
    ''' still returns True.
    ''' </summary>
    Private Sub VerwerkSubItems(toSubItems As Collection, ByRef toWord As Word.Application)

        ' The project pass last left the view in the header, so the view is moved back to the body
        ' before searching.
        toWord.ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekMainDocument

        Try

            ' A Collection is 1-based, hence 1 To Count.
            For lnX As Integer = 1 To toSubItems.Count
                Dim loEnt As Object = toSubItems.Item(lnX)
                For Each penProp In loEnt.GetType.GetProperties
                    If penProp.CanRead Then
                        With toWord.Selection
                            .SetRange(0, 0)
                            .Find.Text = "<#" & penProp.Name & "#>"
                            .Find.MatchCase = False
                            .Find.MatchWholeWord = False
                            .Find.ClearFormatting()
                            ' Only the first match from the top is handled per item and property.
                            ' Once a row or an occurrence is filled, its marker is gone, so a
                            ' later search finds the next one or nothing.
                            If .Find.Execute Then
                                '
                                If toWord.Selection.Rows.Count > 0 Then

                                    ' A row count above zero means the match sits in a table row.
                                    ' Tables(1) and Rows(1) are the table and row holding it, and
                                    ' lnTabRow keeps the row's index so the copies can be
                                    ' addressed after pasting.
                                    Dim lnTabRow As Integer = 0
                                    Dim loGtTable As Word.Table = toWord.Selection.Tables(1)
                                    Dim loGtRow As Word.Row = toWord.Selection.Rows(1)
                                    lnTabRow = loGtRow.Index
                                    ' The whole row is selected and pasted Count-1 times, so rows
                                    ' lnTabRow to lnTabRow+Count-1 all hold the marker row. For
                                    ' example, three items need two pastes. With the single blank
                                    ' item ReadData adds for empty data, nothing is pasted and the
                                    ' markers simply become "".
                                    loGtRow.Select()
                                    '
                                    toWord.Selection.Copy()
                                    '
                                    For lnI As Integer = 1 To toSubItems.Count - 1
                                        toWord.Selection.Paste()
                                    Next

                                    For lnIx As Integer = 1 To toSubItems.Count

                                        ' Row lnTabRow+lnIx-1 gets item lnIx; for example, item 2
                                        ' goes to row lnTabRow+1.
                                        loGtRow = loGtTable.Rows(lnTabRow + lnIx - 1)
                                        Dim lcVarName As String = ""
                                        For Each penInnerProp In toSubItems(lnIx).GetType.GetProperties
                                            loGtRow.Select()
                                            If penInnerProp.CanRead Then
                                                lcVarName = "<#" & penInnerProp.Name & "#>"
                                                lcVarName = lcVarName.ToUpper
                                                toWord.Selection.Find.Text = lcVarName
                                                toWord.Selection.Find.ClearFormatting()
                                                ' The row is reselected before each search and after
                                                ' each replacement, so Find starts from that row
                                                ' again and every marker of that property in the row
                                                ' is replaced.
                                                While toWord.Selection.Find.Execute
                                                    toWord.Selection.Text = penInnerProp.GetValue(toSubItems(lnIx))
                                                    loGtRow.Select()
                                                End While
                                            End If
                                        Next
                                    Next
                                Else
                                    ' Outside a table, the current item's value replaces this one
                                    ' occurrence, and the selection collapses past it.
                                    Dim lnNewPos As Integer = .Range.End
                                    .Text = penProp.GetValue(toSubItems.Item(lnX))
                                    .SetRange(lnNewPos, lnNewPos)
                                End If
                            End If
                        End With
                    End If

                Next
            Next

        Catch
        End Try

    End Sub

End Class
