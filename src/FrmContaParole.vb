Option Compare Text

Public Class frmContaParole

    ' Equivalente come codici ASCII delle maiuscole accentate e lettere Alfabetiche in generale
    'Maiuscola;    HEX;DEC;Binario;ASCII
    'A À Á Â Ã Ä Å	    C0 C1 C2 C3 C4 C5    192 193 194 195 196 197    11000000 11000001 11000010 11000011 11000100 11000101	


    Dim objInCoOrd As clsInCoOrd
    Dim FlagInterrompi As Boolean

    Dim prot As New frmProtezione

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        prot.ShowDialog()
        ' Without a passed protection check, the main form closes.
        If prot.CodiceDiUscita Then
            prot.Dispose()
        Else
            Me.Close()
        End If
    End Sub

    ' Parametro: NuovoCarattere - stringa di lunghezza 1 
    Private Function IsCarattereAlfabetico(NuovoCarattere As String) As Boolean
        ' filtra lo spazio come possibile carattere alfabetico.
        If NuovoCarattere >= "A" And NuovoCarattere <= "Z" Then
            ' Option Compare Text makes this range case-insensitive, so lowercase letters pass
            ' too; any other character returns False.
            IsCarattereAlfabetico = True
        End If
    End Function

    Private Sub GeneraCodiciAsciiSuFile()
        Dim NumFileDestinazione As Integer
        NumFileDestinazione = FreeFile()
        FileOpen(NumFileDestinazione, "C:\Users\Utente\Documents\x.txt", OpenMode.Output, OpenAccess.Write) ' apre in modalità sequenziale
        Dim contatorecodiceascii As Integer
        'e dobbiamo anche scorrere tutti i codici ascii
        Dim contatorelinee As Integer
        Dim stringa As String
        For contatorelinee = 0 To 255 Step 8
            For contatorecodiceascii = 0 To 7
                Select Case contatorelinee + contatorecodiceascii
                    ' Tab, line feed and carriage return are shown by name so they do not break
                    ' the table's layout.
                    Case 9
                        ' Str puts a space before positive numbers; Right(..., 3) keeps the width
                        ' at 3, e.g. 9 gives "  9" and 200 gives "200".
                        stringa = stringa & Strings.Right(Space(2) & Str(contatorelinee + contatorecodiceascii), 3) & """" & "TB" & """" & vbTab
                    Case 10
                        stringa = stringa & Strings.Right(Space(2) & Str(contatorelinee + contatorecodiceascii), 3) & """" & "LF" & """" & vbTab
                    Case 13
                        stringa = stringa & Strings.Right(Space(2) & Str(contatorelinee + contatorecodiceascii), 3) & """" & "CR" & """" & vbTab
                    Case Else
                        stringa = stringa & Strings.Right(Space(2) & Str(contatorelinee + contatorecodiceascii), 3) & """" & Chr(contatorelinee + contatorecodiceascii) & """" & vbTab
                End Select
            Next
            PrintLine(NumFileDestinazione, stringa)
            stringa = ""
        Next
        FileClose(NumFileDestinazione)
    End Sub

    Private Sub CaricaArrayConLeA()
        ' le putaniere di .net non ti fanno dichiarare un array in modo dinamico e poi metterci valori
        Dim lettere(255) As String
        lettere(0) = "A"
        lettere(1) = "À"
        lettere(2) = "Á"
        lettere(3) = "Â"
        lettere(4) = "Ã"
        lettere(5) = "Ä"
        lettere(6) = "Å"
    End Sub

    Private Sub btnFileSorgente_Click(sender As Object, e As EventArgs) Handles btnFileSorgente.Click
        Dim conteggio As Long
        ' Cleared first so a cancelled dialog leaves an empty name and generation is disabled.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowReadOnly = True
        OpenFileDialog1.ShowDialog()
        txtFileSorgente.Text = OpenFileDialog1.FileName
        'prima contiamo le linee
        Dim filenumber As Integer
        If OpenFileDialog1.FileName = "" Then
            btnGeneraFile.Enabled = False
        Else
            ' Generation needs both a source and a destination.
            If Not txtFileDestinazione.Text = "" Then
                btnGeneraFile.Enabled = True
            Else
                btnGeneraFile.Enabled = False
            End If
            filenumber = FreeFile()
            FileOpen(filenumber, txtFileSorgente.Text, OpenMode.Input, OpenAccess.Read)
            'Return lines counted
            Do Until EOF(filenumber)
                conteggio = conteggio + 1
                LineInput(filenumber)
            Loop
            FileClose(filenumber)
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = CInt(conteggio)
        End If

    End Sub

    Private Sub btnGeneraFile_Click(sender As Object, e As EventArgs) Handles btnGeneraFile.Click
        ' progress bar
        btnFileSorgente.Enabled = False
        btnFileDestinazione.Enabled = False
        btnGeneraFile.Enabled = False
        btnInterrompi.Enabled = True
        Dim stringadaappendere As String
        Dim j As Integer
        ' While a run is in progress, DoEvents lets window events through, so the close box is
        ' hidden until the run ends or is stopped.
        Me.ControlBox = False
        ProgressBar1.Value = 0
        objInCoOrd = New clsInCoOrd()
        Dim filenumber As Integer

        filenumber = FreeFile()
        FileOpen(filenumber, txtFileSorgente.Text, OpenMode.Input, OpenAccess.Read)

        'Return lines counted
        Dim conteggio As Long
        conteggio = 0
        Dim conteggioparole As Long
        Dim stringa As String

        Do Until EOF(filenumber)
            ' A stop closes the source and returns before the output file is opened, so nothing is
            ' written; the flag is cleared so the next run starts fresh.
            If FlagInterrompi Then
                FileClose(filenumber)
                btnFileSorgente.Enabled = True
                btnFileDestinazione.Enabled = True
                btnGeneraFile.Enabled = True
                btnInterrompi.Enabled = False
                FlagInterrompi = False
                Me.ControlBox = True
                Exit Sub
            End If

            conteggio = conteggio + 1
            stringa = LineInput(filenumber)
            ' The bar's Maximum is the line count taken when the source was picked; lines added
            ' since then keep the bar full.
            ProgressBar1.Value = Math.Min(CInt(conteggio), ProgressBar1.Maximum)
            If (conteggio Mod 100 = 0) Then
                ' This is the only point where the Interrompi click and other events are handled,
                ' so a stop request is seen within at most 100 lines.
                Application.DoEvents()
            End If

            For j = 1 To Len(stringa)
                If IsCarattereAlfabetico(Mid(stringa, j, 1)) Then
                    stringadaappendere = stringadaappendere & Mid(stringa, j, 1)
                    ' A word that reaches the end of the line is stored here, so it is never
                    ' joined to the first word of the next line.
                    If Len(stringa) = j Then
                        objInCoOrd.NewItem(stringadaappendere)
                        stringadaappendere = ""
                        ' conteggioparole counts every word passed to NewItem, repeats included.
                        conteggioparole = conteggioparole + 1
                    End If
                Else
                    ' Any non-letter ends a word; the empty check stops repeated separators from
                    ' adding empty words.
                    If Not (stringadaappendere = "") Then
                        objInCoOrd.NewItem(stringadaappendere)
                        stringadaappendere = ""
                        conteggioparole = conteggioparole + 1
                    End If
                End If
            Next
        Loop
        FileClose(filenumber)
        'fine caricamento dati su tabella, 
        ' adesso lo ordino prima di trasferirla su file txt 

        ' determiniamo la lunghezza maggiore della parola
        ' questo ci servira nelle successive stampe '
        Dim LunghezzaMaggioreStringa As Integer
        LunghezzaMaggioreStringa = 0

        For j = 1 To CInt(objInCoOrd.Count)
            If (LunghezzaMaggioreStringa < Len(objInCoOrd.GetItem(j).Stringa)) Then
                LunghezzaMaggioreStringa = Len(objInCoOrd.GetItem(j).Stringa)
            End If
        Next
        ' per il momento niente ordinamento per occorrenze. . .
        ' intanto faccio la stampa del file
        filenumber = FreeFile()
        ' Finally gives the buttons back even when the destination cannot be written.
        Try
            FileOpen(filenumber, txtFileDestinazione.Text, OpenMode.Output, OpenAccess.Write)

            For j = 1 To CInt(objInCoOrd.Count)
                ' Pads each word to the longest length, e.g. longest 5: "casa" & 4 spaces, cut to 5 =
                ' "casa ".
                PrintLine(filenumber, Str(j) & vbTab & Strings.Left(LCase(objInCoOrd.GetItem(j).Stringa) & Space(LunghezzaMaggioreStringa - 1), LunghezzaMaggioreStringa) & vbTab & objInCoOrd.GetItem(j).Occorrenze)
            Next
            ' vbCr plus PrintLine's own line end sets the total apart from the list.
            PrintLine(filenumber, vbCr)
            PrintLine(filenumber, "Numero di parole totali: " & conteggioparole)
            FileClose(filenumber)
        Finally
            btnFileSorgente.Enabled = True
            btnFileDestinazione.Enabled = True
            btnGeneraFile.Enabled = True
            btnInterrompi.Enabled = False
            Me.ControlBox = True
        End Try

        System.Diagnostics.Process.Start(txtFileDestinazione.Text)
    End Sub

    Private Sub btnFileDestinazione_Click(sender As Object, e As EventArgs) Handles btnFileDestinazione.Click
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.ShowDialog()
        txtFileDestinazione.Text = SaveFileDialog1.FileName
        If SaveFileDialog1.FileName = "" Then
            btnGeneraFile.Enabled = False
        Else
            If Not txtFileSorgente.Text = "" Then
                btnGeneraFile.Enabled = True
            Else
                btnGeneraFile.Enabled = False
            End If
        End If
    End Sub

    Private Sub btnInterrompi_Click(sender As Object, e As EventArgs) Handles btnInterrompi.Click
        FlagInterrompi = True
    End Sub
End Class
