Option Strict Off

Public Class frmProtezione

    'Codici
    Private Const SmokeVis As Long = 680479463164
    Private Const SmokeDisk1 As Long = 462514648812
    Private Const SmokeDisk2 As Long = 501195194756
    Private Const SmokeIns As Long = 846049189096
    Private Const SudokuAtapi33 As String = "C:\Users\All Users\ContaParoleAtapi33.dll"
    
    'Variabili
    Private cdrive As System.IO.DriveInfo
    Private cod As New clsCodifica4096
    Private DimensioneDiscoC As Long
    Public CodiceDiUscita As Boolean

    Private Function FileExist(ByVal NewFile As String, Optional ByRef ErrNum As Integer = 0, Optional ByRef ErrDescript As String = "") As Boolean
        'Verifica l'esistenza dei file
        Dim intFileNumber As Long
        Dim boolIsOK As Boolean

        intFileNumber = FreeFile()
        On Error Resume Next
        FileOpen(intFileNumber, NewFile, OpenMode.Input)
        If Err.Number = 53 Then
            '53 = File or batch file not found.
            boolIsOK = False
            ErrNum = Err.Number
            ErrDescript = Err.Description
        Else
            If Err.Number = 76 Then
                '76  = Path not found.
                boolIsOK = False
                ErrNum = Err.Number
                ErrDescript = Err.Description
            Else
                boolIsOK = True
                FileClose(CInt(intFileNumber))
            End If
        End If
        On Error GoTo 0
        Return boolIsOK
    End Function

    Private Sub frmProtezione_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim InFileNum As Integer
        Dim Read1 As String
        Dim Read2 As String
        Dim String1 As Long
        Dim String2 As Long
        'Recupera il codice di protezione
        cdrive = My.Computer.FileSystem.GetDriveInfo("C:\")

        'Ottiene la dimensione del disco...
        DimensioneDiscoC = cdrive.TotalSize

        'Mostra uno SpaceOfC modificato
        txtSpaceOfCMask.Text = cod.Code(DimensioneDiscoC + SmokeVis)
        'Lo rende immodificabile
        txtSpaceOfCMask.ReadOnly = True
        If System.IO.File.Exists(SudokuAtapi33) Then
            InFileNum = FreeFile()
            FileOpen(InFileNum, SudokuAtapi33, OpenMode.Input)
            Read1 = LineInput(InFileNum)
            Read2 = LineInput(InFileNum)
            FileClose(InFileNum)
            'Process lines of data.
            If Not (cod.Is4096Num(Read1) = True And cod.Is4096Num(Read2) = True) Then 'Ho toppato a
                'causa di un file errato. (Vuoi perchè il file esiste, vuoi perchè non contiene un codice formattato in 4096 numerico) Quindi
                'devo fare un sottogruppo con un codice apposito...
                lblMsg.Text = "Manca il codice di sblocco!"
                Exit Sub

            End If
            'Legge il codice 1 del file degli sblocchi
            'Il codice formattato come tanti insiemi di tre numeri seguiti
            'dalla lettera "l"
            String1 = cod.Decode(Read1)
            'Toglie ogni offset
            String1 = String1 - SmokeDisk1

            'Legge il codice 2 del file degli sblocchi
            'Il codice formattato come tanti insiemi di tre numeri seguiti
            'dalla lettera "l"
            String2 = cod.Decode(Read2)
            'Toglie ogni offset
            String2 = String2 - SmokeDisk2

            If DimensioneDiscoC = String1 And DimensioneDiscoC = String2 Then
                'conclude e chiude
                CodiceDiUscita = True
                Me.Close()
                Exit Sub
            Else
                lblMsg.Text = "Manca il codice di sblocco!"
                Exit Sub
            End If
            'Manca il file     
        Else
            'Se lo sblocco manca non può essere
            'tentato nessun tipo di accesso.
            lblMsg.Text = "Manca il codice di sblocco!"
            Exit Sub
        End If

    End Sub

    Private Sub btnProvaCodice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProvaCodice.Click
        'Gestisce il codice di protezione immesso.
        'Vede se è un codice corretto in 4096 inserito nella giusta casella e lo decodifica.
        Dim myString As String
        Dim CodiceDecodificato As Long

        'Recupera il codice di protezione.
        myString = txtCodiceImmesso.Text

        If myString = "" Or cod.Is4096Num(myString) = False Then
            'Caselle vuote o contenuto non corretto
            CodiceErrato()
            Exit Sub
        End If

        'Ora decodifica la stringa
        CodiceDecodificato = cod.Decode(myString) - SmokeIns

        If CodiceDecodificato = DimensioneDiscoC Then
            Dim InFileNum As Integer
            'Codice corretto
            InFileNum = FreeFile()
            'Scrive il file
            FileOpen(InFileNum, SudokuAtapi33, OpenMode.Output)
            PrintLine(InFileNum, cod.Code(DimensioneDiscoC + SmokeDisk1))
            PrintLine(InFileNum, cod.Code(DimensioneDiscoC + SmokeDisk2))
            FileClose(InFileNum)
            'Conclude e chiude.
            CodiceDiUscita = True
            Me.Close()
            Exit Sub
        Else
            'Codice errato
            CodiceErrato()
            Exit Sub
        End If

    End Sub

    Public Sub CodiceErrato()
        'Flasha il messaggio di codice errato
        Dim i As Integer = 0
        Dim v As Integer = 0
        For v = 1 To 3    '3 flash
            lblMsg.Text = ""
            lblMsg.Refresh()
            'Pausa
            For i = 1 To 100000000 Step 1
            Next i
            lblMsg.Text = "Codice errato!"
            lblMsg.Refresh()
            'Pausa
            For i = 1 To 100000000 Step 1
            Next i
        Next v
    End Sub


End Class
