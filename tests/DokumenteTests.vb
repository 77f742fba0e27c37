Imports ISH.BLL.LROOE

Public Class DokumenteTests

    ''' <summary>
    ''' The project row has autoid 1 and rkv_id '4711', the same pair the document tests pass to
    ''' Stammdaten.
    ''' </summary>
    Private Const Projekt As String = "insert into T_BAUP_PROJEKTDATEN (autoid, projektnr, projektname, rkv_id) values (1, 'P-100', 'Schule', '4711')"

    ''' <summary>Adds a new file through the open document dialog and closes it.</summary>
    Private Shared Function AddFile() As Func(Of Form, DialogResult)
        Return Function(dialog)
                   ' GetTempFileName creates a new, empty file with a unique name; it is given
                   ' text before the dialog receives it.
                   Dim file As String = IO.Path.GetTempFileName()
                   IO.File.WriteAllText(file, "Vertrag")
                   ' CType throws InvalidCastException when the dialog that opens is not an FDoc,
                   ' so a wrong dialog fails the test here.
                   CType(dialog, FDoc).AddFile(file)
                   Return DialogResult.OK
               End Function
    End Function

    Private Shared Function NewDocuments(seed As String) As ISH.XMLStructure.ISHDataSource
        Dim ds = NewDatabase(seed)
        ' The setting points at a fixed folder under the temp path; the viewer test builds the
        ' same folder path for its script.
        ISH.PropertyService.Settings("RKVView.Documents.DocServerPath") = IO.Path.Combine(IO.Path.GetTempPath(), "garlaren-dokumente")
        Return ds
    End Function

    <Fact>
    Public Sub Dokumente_AddedFileIsStoredAndListedAndOpens()
        Dim ds = NewDocuments(Projekt)
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Dokumente, 1, "4711")
        Assert.Equal(0, uc.dgStamm.Rows.Count)
        ' The handler is registered before the click because the dialog opens while cmdAdd is
        ' being handled.
        Answer(AddFile())
        uc.cmdAdd.PerformClick()
        Assert.Equal(1, uc.dgStamm.Rows.Count)
        Dim row = Table(ds, "select dockey, doctype, categoryid, path, label, ext from T_FMS_DOKUMENTE").Rows(0)
        ' The key joins the project's rkv_id, '000' and the project number: '4711' + '-000-' +
        ' 'P-100'.
        Assert.Equal("4711-000-P-100", row("dockey"))
        Assert.Equal(901L, row("doctype"))
        Assert.Equal(900L, row("categoryid"))
        ' Path, label and extension together must name an existing file, so the added file was
        ' written to the stored place.
        Assert.True(IO.File.Exists(IO.Path.Combine(row("path").ToString, row("label").ToString & "." & row("ext").ToString)))

        ' An OK answer is queued in case opening shows a message box; the next check demands that
        ' no not-found message came.
        Answer(MessageBox(DialogResult.OK))
        ClickCell(uc.dgStamm, "colBezeichnung", 0)
        Assert.DoesNotContain(Messages, Function(m) m.StartsWith("Dokument wurde nicht gefunden!"))
    End Sub

    <Fact>
    Public Sub Dokumente_MissingFileGivesMessage()
        Dim ds = NewDocuments(Projekt & ";insert into T_FMS_DOKUMENTE (categoryid, doctype, dockey, bezeichnung, path, label, ext) values (900, 901, '4711-000-P-100', 'Plan', '/tmp/fehlt', 'plan', 'pdf')")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Dokumente, 1, "4711")
        Answer(MessageBox(DialogResult.OK))
        ClickCell(uc.dgStamm, "colBezeichnung", 0)
        ' Under the default role the path is joined with a forward slash: '/tmp/fehlt' + '/' +
        ' 'plan.pdf'.
        Assert.Equal({"Dokument wurde nicht gefunden!" & vbNewLine & "/tmp/fehlt/plan.pdf"}, Messages)

        SetRole(500, False)
        uc = Stammdaten(ds, PMMain.ModeEnum.Dokumente, 1, "4711")
        Answer(MessageBox(DialogResult.OK))
        ClickCell(uc.dgStamm, "colBezeichnung", 0)
        ' After SetRole(500, False) the same document is reported with a backslash before the file
        ' name.
        Assert.Equal("Dokument wurde nicht gefunden!" & vbNewLine & "/tmp/fehlt\plan.pdf", Messages.Last)
    End Sub

    ''' <summary>An executable document is run by Mono itself: it stands for a viewer that stays open.</summary>
    <Fact>
    Public Sub Dokumente_OpeningReturnsWhileTheViewerRuns()
        Dim ordner = IO.Path.Combine(IO.Path.GetTempPath(), "garlaren-dokumente")
        IO.Directory.CreateDirectory(ordner)
        IO.File.WriteAllText(IO.Path.Combine(ordner, "viewer.sh"), "#!/bin/sh" & vbLf & "sleep 5" & vbLf)
        ' WaitForExit makes the script executable before the document row pointing at it is
        ' opened.
        Process.Start("chmod", "+x " & IO.Path.Combine(ordner, "viewer.sh")).WaitForExit()
        Dim ds = NewDocuments(Projekt & ";insert into T_FMS_DOKUMENTE (categoryid, doctype, dockey, bezeichnung, path, label, ext) values (900, 901, '4711-000-P-100', 'Plan', '" & ordner & "', 'viewer', 'sh')")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Dokumente, 1, "4711")
        Dim uhr = Stopwatch.StartNew()
        ClickCell(uc.dgStamm, "colBezeichnung", 0)
        ' The script sleeps five seconds, so returning in under four shows that opening does not
        ' wait for the viewer to end.
        Assert.True(uhr.Elapsed.TotalSeconds < 4)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub IndexDokumente_OpenDialogForIndexDocuments()
        Dim ds = NewDocuments("")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.IndexGrunddaten)
        Answer(AddFile())
        ' OnLinkClicked is protected, so reflection raises the click on the first link of
        ' llDokumente.
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(uc.llDokumente, {New LinkLabelLinkClickedEventArgs(uc.llDokumente.Links(0))})
        Dim row = Table(ds, "select dockey, doctype from T_FMS_DOKUMENTE").Rows(0)
        ' Index documents get their own key form and document type, unlike the project document
        ' above.
        Assert.Equal("000001-001", row("dockey"))
        Assert.Equal(902L, row("doctype"))
    End Sub
End Class
