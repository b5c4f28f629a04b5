Imports System.IO
Imports System.Reflection

Public Class TestFinestre
    ''' <summary>
    ''' Written with invalid content in one test, and checked not to be created after wrong codes in
    ''' another.
    ''' </summary>
    Private Const FileSblocco As String = "C:\Users\All Users\ContaParoleAtapi33.dll"

    <Fact>
    Sub AvvioSenzaSbloccoChiudeLaFinestraPrincipale()
        CartellaNuova()
        Dim principale As New frmContaParole
        Dim dialogo As Form = Nothing
        ' Rispondi has to be set up before Show, because the dialog opens modally while Show runs
        ' and only the timer can close it.
        Rispondi(Sub(f)
                     dialogo = f
                     f.Close()
                 End Sub)
        principale.Show()
        Assert.IsType(Of frmProtezione)(dialogo)
        ' Closing the dialog without a valid code leaves the main window hidden.
        Assert.False(principale.Visible)
    End Sub

    <Fact>
    Sub SbloccoSenzaCodiciValidiMostraIlCodiceELoChiede()
        CartellaNuova()
        ' Nothing leaves the file absent. The other case holds a pair with "!" and a line of odd
        ' length, which Is4096Num rejects, and both cases must give the same prompt.
        For Each contenuto In {Nothing, "0!" & vbLf & "abc" & vbLf}
            If contenuto IsNot Nothing Then File.WriteAllText(FileSblocco, contenuto)
            Using p As New frmProtezione
                p.Show()
                ' A newly shown form puts text in txtSpaceOfCMask that passes Is4096Num.
                Assert.True(New clsCodifica4096().Is4096Num(p.txtSpaceOfCMask.Text))
                Assert.Equal("Manca il codice di sblocco!", p.lblMsg.Text)
                Assert.False(p.CodiceDiUscita)
            End Using
        Next
    End Sub

    <Fact>
    Sub ProvaCodiceRifiutaCodiciVuotiMalformatiOErrati()
        CartellaNuova()
        ' An empty code, one with an invalid character and a well-formed but wrong one must all
        ' give the same message.
        For Each codice In {"", "0!", "00"}
            Using p As New frmProtezione
                p.Show()
                p.txtCodiceImmesso.Text = codice
                Clicca(p.btnProvaCodice)
                Assert.Equal("Codice errato!", p.lblMsg.Text)
                Assert.False(p.CodiceDiUscita)
            End Using
        Next
        Assert.False(File.Exists(FileSblocco))
    End Sub

    ' Picks nome (or cancels, when it is "") in the file dialog that pulsante opens.
    Private Sub Scegli(pulsante As Button, nome As String)
        Rispondi(Sub(dialogo)
                     ' The name is typed into whichever control has focus in the file dialog, and
                     ' then Open or Cancel is pressed.
                     dialogo.ActiveControl.Text = nome
                     CType(If(nome = "", dialogo.CancelButton, dialogo.AcceptButton), Button).PerformClick()
                 End Sub)
        Clicca(pulsante)
    End Sub

    ' The last step opens the file in the desktop's viewer, which Mono on Linux never reaches.
    Private Sub Genera(f As frmContaParole)
        Try
            ' Clicca calls OnClick through reflection, so an exception thrown inside arrives
            ' wrapped in TargetInvocationException. Only one whose inner exception is a
            ' Win32Exception is ignored, and any other fails the test.
            Clicca(f.btnGeneraFile)
        Catch e As TargetInvocationException When TypeOf e.InnerException Is ComponentModel.Win32Exception
        End Try
    End Sub

    <Fact>
    Sub SceltaDellaSorgenteContaLeRigheEAbilitaGenera()
        Dim cartella = CartellaNuova()
        Dim sorgente = Path.Combine(cartella, "testo.txt")
        File.WriteAllText(sorgente, "uno" & vbLf & "due" & vbLf & "tre" & vbLf)
        Dim f As New frmContaParole
        Scegli(f.btnFileSorgente, sorgente)
        Assert.Equal(sorgente, f.txtFileSorgente.Text)
        ' Three lines give a progress maximum of 3, so the source is counted by lines as soon as
        ' it is picked.
        Assert.Equal(3, f.ProgressBar1.Maximum)
        ' Generation stays off until the destination box also has text.
        Assert.False(f.btnGeneraFile.Enabled)
        f.txtFileDestinazione.Text = Path.Combine(cartella, "conteggio.txt")
        Scegli(f.btnFileSorgente, sorgente)
        Assert.True(f.btnGeneraFile.Enabled)
        ' Cancelling empties the source box rather than keeping the last choice.
        Scegli(f.btnFileSorgente, "")
        Assert.Equal("", f.txtFileSorgente.Text)
        Assert.False(f.btnGeneraFile.Enabled)
    End Sub

    <Fact>
    Sub SceltaDellaDestinazioneAbilitaGeneraSoloConLaSorgente()
        Dim destinazione = Path.Combine(CartellaNuova(), "conteggio.txt")
        Dim f As New frmContaParole
        Scegli(f.btnFileDestinazione, destinazione)
        Assert.Equal(destinazione, f.txtFileDestinazione.Text)
        Assert.False(f.btnGeneraFile.Enabled)
        ' Any non-empty source text is enough, and the file need not exist for the button to turn
        ' on.
        f.txtFileSorgente.Text = "testo.txt"
        Scegli(f.btnFileDestinazione, destinazione)
        Assert.True(f.btnGeneraFile.Enabled)
        Scegli(f.btnFileDestinazione, "")
        Assert.False(f.btnGeneraFile.Enabled)
    End Sub

    ' Picks a new source holding testo and a new destination in f; returns the destination.
    Private Function Prepara(f As frmContaParole, testo As String) As String
        Dim cartella = CartellaNuova()
        ' The same encoding is used when the output is read back, so "città" compares equal.
        File.WriteAllText(Path.Combine(cartella, "testo.txt"), testo, Text.Encoding.Default)
        Scegli(f.btnFileSorgente, Path.Combine(cartella, "testo.txt"))
        Scegli(f.btnFileDestinazione, Path.Combine(cartella, "conteggio.txt"))
        Return f.txtFileDestinazione.Text
    End Function

    <Fact>
    Sub GeneraScriveUnaRigaPerParolaEIlTotale()
        Dim f As New frmContaParole
        ' Words are split at punctuation and digits ("casa3rossa" gives casa and rossa). Case is
        ' ignored and the words are written in lower case, so casa counts 3. Rows are sorted,
        ' numbered in a two-wide field and padded to six letters, the longest word, and a lone
        ' vbCr line comes before the total of 6.
        Dim destinazione = Prepara(f, "Casa, casa3rossa!" & vbLf & "città CASA" & vbLf & "albero" & vbLf)
        Genera(f)
        Assert.Equal(String.Join(vbCrLf, {" 1" & vbTab & "albero" & vbTab & "1",
                                          " 2" & vbTab & "casa  " & vbTab & "3",
                                          " 3" & vbTab & "città " & vbTab & "1",
                                          " 4" & vbTab & "rossa " & vbTab & "1",
                                          vbCr, "Numero di parole totali: 6", ""}),
                     File.ReadAllText(destinazione, Text.Encoding.Default))
    End Sub

    <Fact>
    Sub InterrompiFermaLaGenerazioneSenzaScrivere()
        Dim f As New frmContaParole
        Dim destinazione = Prepara(f, String.Concat(Enumerable.Repeat("parola" & vbLf, 300)))
        ' The press waits in the window's queue for the run's first look at events, at line 100.
        Dim finestra = f.Handle
        f.BeginInvoke(Sub() Clicca(f.btnInterrompi))
        Genera(f)
        ' An interrupted run writes no destination file at all.
        Assert.False(File.Exists(destinazione))
        ' Stopping turns the three selection and generation buttons back on and turns Interrompi
        ' off.
        Assert.True(f.btnFileSorgente.Enabled And f.btnFileDestinazione.Enabled And f.btnGeneraFile.Enabled)
        Assert.False(f.btnInterrompi.Enabled)
        ' A second run on the same form goes to the end, so the interruption leaves nothing behind
        ' that blocks later runs. 300 copies of one word give a total of 300.
        Genera(f)
        Assert.EndsWith("Numero di parole totali: 300" & vbCrLf, File.ReadAllText(destinazione))
    End Sub
End Class
