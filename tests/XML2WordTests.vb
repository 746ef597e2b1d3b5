Public Class XML2WordTests

    ''' <summary>
    ''' Both paths are relative to the test binaries, so the data folder must be copied to the build
    ''' output.
    ''' </summary>
    Private Shared ReadOnly Export As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "export.xml")
    Private Shared ReadOnly Sjabloon As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "sjabloon.dotx")

    ''' <summary>
    ''' Writes a small export with the given id and inventarisaties and returns its path.
    ''' </summary>
    Private Shared Function WriteExport(tcId As String, tcInventarisaties As String) As String
        ' A GUID name gives each call its own file, even when tests run side by side.
        Dim lcFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString & ".xml")
        ' tcInventarisaties is spliced in as raw XML, and an empty string leaves the project
        ' without any inventarisaties element.
        File.WriteAllText(lcFile, "<project><id>" & tcId & "</id><locatie><type><naam>KANTOOR</naam></type>" &
                          "<adres><straat>Markt</straat><huisnummer>1</huisnummer><plaats>Deventer</plaats></adres></locatie>" &
                          tcInventarisaties & "</project>")
        Return lcFile
    End Function

    ''' <summary>
    ''' The six lists come back in the order ReadData fills them: monsters, bouwkundige eenheden,
    ''' materials, source locations, NEE sources, documents. The project comes back through toPrj.
    ''' </summary>
    Private Shared Function Read(tcFile As String, ByRef toPrj As AsbestProject) As Collection()
        Dim loLists = {New Collection, New Collection, New Collection, New Collection, New Collection, New Collection}
        ' Every field starts as an empty string, so a field ReadData never sets reads as "".
        toPrj = New AsbestProject("", "", "", "", "", "")
        ' Call is needed because a Visual Basic statement cannot begin with New.
        Call New XML2Word().ReadData(tcFile, toPrj, loLists(0), loLists(1), loLists(2), loLists(3), loLists(4), loLists(5))
        Return loLists
    End Function

    <Fact>
    Public Sub ReadData_TakesTheLatestMeldingAndTurnsCodesIntoText()
        Dim loPrj As AsbestProject = Nothing
        Dim loLists = Read(Export, loPrj)

        ' Dates come out as dd/MM/yyyy, and the NEN 2991 flag comes out as the text "true".
        Assert.Equal({"LAVS-2024-0042", "Woning", "Dorpsstraat 12", "Zwolle", "04/03/2024", "15/03/2024", "true"},
                     {loPrj.PRJ_LAVSNR, loPrj.PRJ_LOCTYPE, loPrj.PRJ_LOCADRES, loPrj.PRJ_LOCPLAATS, loPrj.PRJ_START_DDMMYY, loPrj.PRJ_EIND_DDMMYY, loPrj.PRJ_NEN2991})

        Dim loMon = loLists(0).Cast(Of Monster).ToList
        Assert.Equal({"M1", "M2"}, loMon.Select(Function(m) m.MON_CODE))
        ' GEEN_ASBEST and absent fibre types are left out, the others joined line by line.
        Assert.Equal({"Amosiet 2-5%" & vbCrLf & "Chrysotiel 5-10%", "Crocidoliet > 60%"}, loMon.Select(Function(m) m.MON_PERCASBEST))
        Assert.Equal("B2", loMon(1).MON_BRON)

        Assert.Equal({"Zolder", "Kelder"}, loLists(1).Cast(Of BouwkundigeEenheid).Select(Function(b) b.BEH_NAAM))

        Dim loMat = loLists(2).Cast(Of AsbesthoudendeMateriaal).ToList
        Assert.Equal({"Golfplaten dak", "Vloerzeil"}, loMat.Select(Function(m) m.BAH_TYPE))
        ' loMat(1) is Vloerzeil, which checks the text given for every coded field of one
        ' material.
        Assert.Equal({"Verdacht", "Niet hechtgebonden", "Gelijmd", "Containment", "Risicoklasse 2", "N.v.t."},
                     {loMat(1).BAH_ASBESTHOUDEND, loMat(1).BAH_BINDING, loMat(1).BAH_BEVESTIGINGMETHODE, loMat(1).BAH_VERWIJDERINGMETHODE, loMat(1).BAH_RISICOKLASSE, loMat(1).BAH_AANBEVOLENMAATREGEL})

        Dim loLoc = loLists(3).Cast(Of LocatieAhBron).ToList
        ' The quantity joins the amount and the unit text, as in "12 M2", and the count stays a
        ' string.
        Assert.Equal({"Golfplaten dak", "B1", "Zolder", "Verweerd", "4", "12 M2"},
                     {loLoc(0).BRL_TYPE, loLoc(0).BRL_NAAM, loLoc(0).BRL_BE, loLoc(0).BRL_CONDITIE, loLoc(0).BRL_AANTAL, loLoc(0).BRL_HOEVEELHEID})
        Assert.Equal("B2", loLoc(1).BRL_NAAM)

        ' Only NEE sources; a code that the export lacks leaves its field empty.
        Dim loNiet = loLists(4).Cast(Of NietAhBron).ToList
        Assert.Equal({"Vensterbank", "Kitvoeg"}, loNiet.Select(Function(n) n.BNH_TYPE))
        Assert.Equal({"Nee", "Hechtgebonden", "Geklemd", ""},
                     {loNiet(1).BNH_ASBESTHOUDEND, loNiet(1).BNH_BINDING, loNiet(1).BNH_BEVESTIGINGMETHODE, loNiet(1).BNH_VERWIJDERINGMETHODE})

        Dim loDocs = loLists(5).Cast(Of AsbestDocument).ToList
        Assert.Equal({"Inventarisatierapport", "Plattegrond"}, loDocs.Select(Function(d) d.DOC_TYPE))
        Assert.Equal("plattegrond.pdf", loDocs(1).DOC_NAAM)
    End Sub

    <Fact>
    Public Sub ReadData_WithoutMeldingenGivesEachListOneBlankItem()
        Dim loPrj As AsbestProject = Nothing
        ' The inventarisatie has an id and a flag but nothing else, so every list must still get
        ' its placeholder item.
        Dim loLists = Read(WriteExport("P-7", "<inventarisaties><id>1</id><nen2991>true</nen2991></inventarisaties>"), loPrj)

        ' Street and house number are joined with a space, while both the start date and
        ' PRJ_NEN2991 stay empty.
        Assert.Equal({"P-7", "Kantoor", "Markt 1", "Deventer", "", ""}, {loPrj.PRJ_LAVSNR, loPrj.PRJ_LOCTYPE, loPrj.PRJ_LOCADRES, loPrj.PRJ_LOCPLAATS, loPrj.PRJ_START_DDMMYY, loPrj.PRJ_NEN2991})
        For Each loList In loLists
            Assert.Equal(1, loList.Count)
            ' Collection is 1-based, so loList(1) is the single item, and each of its public
            ' properties must be "" rather than Nothing.
            Assert.All(loList(1).GetType.GetProperties, Sub(p) Assert.Equal("", p.GetValue(loList(1))))
        Next
    End Sub

    <Fact>
    Public Sub EnumTeksten_NamesThePiecesUnitAndTheRemovalCommission()
        Dim loVolume As New Dictionary(Of String, String)
        Dim loOpdracht As New Dictionary(Of String, String)
        Dim loTeksten As New EnumTeksten()
        ' Each Enum_ method fills the dictionary it is given, keyed by the export's code.
        loTeksten.Enum_ASBEST_EENHEID_VOLUME(loVolume)
        loTeksten.Enum_OPDRACHT_TYPE(loOpdracht)

        Assert.Equal("Stuks", loVolume("STUKS"))
        Assert.Equal("Verwijdering", loOpdracht("VERWIJDERAAR"))
    End Sub

    ''' <summary>
    ''' Runs ConvertXML2Word and returns what the shown document wrote to standard output.
    ''' </summary>
    Private Shared Function Convert(tcXMLFile As String, tcTemplate As String, ByRef tlOke As Boolean) As String
        Dim loOut As New StringWriter
        Dim loStdOut = Console.Out
        Console.SetOut(loOut)
        Try
            tlOke = New XML2Word().ConvertXML2Word(tcXMLFile, tcTemplate)
        Finally
            ' Restoring in Finally keeps later tests from writing into loOut if ConvertXML2Word
            ' throws.
            Console.SetOut(loStdOut)
        End Try
        Return loOut.ToString
    End Function

    <Fact>
    Public Sub Verwerk_FillsHeaderBodyAndOneRowForEachItem()
        Dim llOke As Boolean
        ' Splitting on both CRLF and LF makes the line list independent of the platform's newline.
        Dim loLines = Convert(Export, Sjabloon, llOke).Split({vbCrLf, vbLf}, StringSplitOptions.None)

        Assert.True(llOke)
        Assert.Equal("LAVS LAVS-2024-0042 - Zwolle", loLines(0))
        Assert.Contains("Projectnummer: LAVS-2024-0042", loLines)
        Assert.Contains("Adres: Dorpsstraat 12, Zwolle", loLines)
        Assert.Contains("Periode: 04/03/2024 t/m 15/03/2024", loLines)
        ' The trailing tab is the empty second cell of the row, since cells are joined by tabs.
        Assert.Contains("Zolder" & vbTab, loLines)
        Assert.Contains("Kelder" & vbTab, loLines)
        Assert.Contains("Golfplaten dak" & vbTab & "Ja" & vbTab & "Hechtgebonden" & vbTab & "Geschroefd" & vbTab & "Buitensanering" & vbTab & "Risicoklasse 1" & vbTab & "Directe sanering noodzakelijk" & vbTab, loLines)
        ' Single proves the template row was copied and filled exactly once for this item.
        Assert.Single(loLines, Function(l) l.StartsWith("Vloerzeil" & vbTab & "Verdacht"))
        Assert.Contains("Vloerzeil" & vbTab & "B2" & vbTab & "Kelder" & vbTab & "Niet verweerd" & vbTab & "1" & vbTab & "3 Stuks" & vbTab, loLines)
        Assert.Single(loLines, Function(l) l.StartsWith("Golfplaten dak" & vbTab & "B1"))
        Assert.Single(loLines, Function(l) l.StartsWith("Vensterbank" & vbTab & "Nee"))
        Assert.Single(loLines, Function(l) l.StartsWith("Kitvoeg" & vbTab & "Nee"))
        Assert.Single(loLines, Function(l) l.StartsWith("M1" & vbTab & "B1" & vbTab & "Amosiet 2-5%"))
        Assert.Single(loLines, Function(l) l.StartsWith("M2" & vbTab & "B2" & vbTab & "Crocidoliet > 60%"))
        ' Only document lines contain ".pdf", so this also fixes their order and count.
        Assert.Equal({"Inventarisatierapport: rapport.pdf", "Plattegrond: plattegrond.pdf"}, loLines.Where(Function(l) l.Contains(".pdf")))
        ' No "<#" placeholder may survive in either the header or the body.
        Assert.DoesNotContain(loLines, Function(l) l.Contains("<#"))
    End Sub

    <Fact>
    Public Sub Verwerk_FailsForAnEmptyIdOrATemplateThatCannotBeOpened()
        ' Starting at True proves that ConvertXML2Word itself sets the result to False.
        Dim llOke As Boolean = True
        Assert.Equal("", Convert(WriteExport("", ""), Sjabloon, llOke))
        Assert.False(llOke)

        llOke = True
        ' The export is not a zip package, so opening it as a template fails, yet ConvertXML2Word
        ' returns False instead of throwing.
        Assert.Equal("", Convert(Export, Export, llOke))
        Assert.False(llOke)
    End Sub
End Class
