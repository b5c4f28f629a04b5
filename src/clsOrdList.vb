''' <summary>
''' Sorts text lines with a bottom-up merge sort between two random-access work files, swapping
''' source and target after every pass.
''' </summary>
Public Class clsOrdList
    Public Class TipoOrd
        Public Stringa As String
    End Class

    Public Event Salto(i As Integer)

    Dim gbMatrOrd(1, 1) As TipoOrd ' gbMatrice Ordinata
    Dim gbNumElem As Long 'Num di ord in gbMatrOrd
    Dim gbMatrice As Integer
    Dim gbCopia As Integer

    Dim PathNomeFileSeq As String = "C:\Users\Utente\Documents\x.txt"
    Dim PathNomeFileRnd As String = "C:\Users\Utente\Documents\x.rnd"
    Dim PathNomeFileRndCopia As String = "C:\Users\Utente\Documents\x2.rnd"
    Dim PathNomeFileRndFinale As String = "C:\Users\Utente\Documents\Finale.rnd"

    Dim PathNomeFileSeqFinale As String = "C:\Users\Utente\Documents\Finale.txt"
    Dim PathNomeFileSeqFinaleNoDopp As String = "C:\Users\Utente\Documents\FinaleNoDopp.txt"

    Public Sub NumOfItems(Number As Long)
        gbNumElem = Number
        ReDim gbMatrOrd(1, gbNumElem)
        gbMatrice = 0
        gbCopia = 1
    End Sub
    Public Function NumeroDiSalti() As Integer
        ' This is the smallest k of at least 1 with 2^k >= gbNumElem, plus one. For two or more
        ' items it equals the last pass number raised by Salto; 5 items give 3 + 1 = 4.
        Return PotenzaDiDueNonInferiore(gbNumElem) + 1
    End Function

    ''' <summary>
    ''' Uses the row selected by gbMatrice, stored as text, so Get needs a numeric string. OrdList
    ''' changes gbMatrice on every pass but never reads this array.
    ''' </summary>
    Default Public Property Item(Index As Long) As Long
        Get
            Return CLng(gbMatrOrd(gbMatrice, Index).Stringa)
        End Get
        Set(value As Long)
            gbMatrOrd(gbMatrice, Index) = New TipoOrd
            gbMatrOrd(gbMatrice, Index).Stringa = CStr(value)
        End Set
    End Property


    ''' <summary>
    ''' NumOfItems must be called first with the record count. Only it sets gbCopia to 1; with the
    ''' field defaults both indexes are 0, and a pass would read and write the same file.
    ''' </summary>
    Public Sub Sort()
        OrdList()
    End Sub

    Public Sub RandomItems(Min As Long, Max As Long)
        Dim n As Long
        Randomize()
        For n = 1 To gbNumElem
            gbMatrOrd(gbMatrice, n) = New TipoOrd
            ' Rnd is in [0, 1), so with Min >= 0 the result is an integer from Min to Max. For
            ' example, Min 1 and Max 6 give Rnd*6+1 in [1, 7), truncated to 1..6.
            gbMatrOrd(gbMatrice, n).Stringa = Fix(Rnd() * (Max - Min + 1) + Min)
        Next
    End Sub

    Public Function IsOrdinate() As Boolean
        Dim n As Long
        IsOrdinate = True
        For n = 1 To gbNumElem - 1
            ' Items hold numbers as text, so they are compared as numbers through Item.
            If Item(n) > Item(n + 1) Then
                IsOrdinate = False
                Exit For
            End If
        Next
    End Function

    Private Function PotenzaDiDueNonInferiore(Value As Long) As Integer
        Dim PD As Long = 0
        Dim Esponente As Integer = 0
        Do While PD < Value
            Esponente += 1
            PD = 2 ^ Esponente
        Loop
        Return Esponente
    End Function

    Private Function OrdList() As Integer
        Dim NumOfRecord As Long
        Dim NumOfPass As Long
        Dim Salto As Long
        Dim ind_sx As Long 'comincia dal primo elem
        Dim ind_sx_temp As Long
        Dim ind_dx_temp As Long

        Dim ind_dx As Long '= ind_sx  + Per * 2 - 1
        Dim ind_Max_dx As Long 'Va da ind_sx fino al = ind_sx  + Per * 2 -1

        Dim MatrOrig(1) As String
        Dim MatrOrigFileNumb(1) As Integer

        MatrOrig(0) = PathNomeFileRnd
        MatrOrig(1) = PathNomeFileRndCopia
        MatrOrigFileNumb(0) = FreeFile()   'Prende un numintero libero.
        ' Both handles open the same source file, so the left and right runs each keep their own
        ' read position. Shared read access lets the file be opened twice.
        FileOpen(MatrOrigFileNumb(0), MatrOrig(gbMatrice), OpenMode.Random, OpenAccess.Read, OpenShare.Shared, -1)

        MatrOrigFileNumb(1) = FreeFile()
        FileOpen(MatrOrigFileNumb(1), MatrOrig(gbMatrice), OpenMode.Random, OpenAccess.Read, OpenShare.Shared, -1)

        Dim FileCopia As Integer
        FileCopia = FreeFile()
        IO.File.Delete(MatrOrig(gbCopia))
        FileOpen(FileCopia, MatrOrig(gbCopia), OpenMode.Random, OpenAccess.Write, , -1)

        Do
            NumOfRecord = 0
            NumOfPass += 1
            ' This is the run width after this pass: 2, 4, 8 and so on. Pass 1 merges single
            ' records into pairs.
            Salto = 2 ^ NumOfPass
            RaiseEvent Salto(NumOfPass)
            ' An empty list still takes one block, whose missing right half ends the sort.
            For ind_sx = 1 To Math.Max(gbNumElem, 1) Step Salto
                ind_sx_temp = ind_sx
                ' With Salto 8 and ind_sx 9, the left run is 9..12 and the right run is 13..16,
                ' capped at gbNumElem.
                ind_dx_temp = ind_sx + Salto / 2   'La seconda parte inizia esattamente dopo la fine della prima (della prima parte)
                ind_dx = ind_dx_temp - 1    'Termina un elem prima di ind_dx_temp 
                ind_Max_dx = ind_sx + Salto - 1
                If ind_Max_dx > gbNumElem Then ind_Max_dx = gbNumElem
                If ind_dx_temp > gbNumElem Then ' Se la seconda riga non esiste copio la prima nell'altro file
                    ' A missing right half in the first block means the previous pass left one
                    ' sorted run covering every record, so the source file is the result. With 5
                    ' records this happens on the pass with Salto 16.
                    If ind_sx_temp = 1 Then ' Se è il primo ciclo l'ho ordinato non ho previsto verifica
                        FileClose(MatrOrigFileNumb(0))
                        FileClose(MatrOrigFileNumb(1))
                        FileClose(FileCopia)
                        ' The result of an earlier sort is replaced.
                        IO.File.Delete(PathNomeFileRndFinale)
                        Rename(MatrOrig(gbMatrice), PathNomeFileRndFinale)
                        Exit Do
                    End If
                    Dim n1 As Long
                    ' A trailing block with no right half is already a sorted run from the
                    ' previous pass and is copied unchanged. It is always the last block, hence
                    ' Exit For.
                    For n1 = ind_sx_temp To gbNumElem
                        Dim tempo As String
                        ' NumOfRecord is the output record number. It runs on across blocks and
                        ' restarts each pass, so every record stays inside its own block.
                        NumOfRecord += 1
                        FileGet(MatrOrigFileNumb(0), tempo, n1)
                        FilePut(FileCopia, tempo, NumOfRecord)
                    Next
                    Exit For
                End If
                Do
                    Dim Num1, Num2 As String
                    Dim i As Long

                    NumOfRecord = NumOfRecord + 1
                    FileGet(MatrOrigFileNumb(0), Num1, ind_sx_temp)
                    FileGet(MatrOrigFileNumb(1), Num2, ind_dx_temp)
                    ' Ties take the left record, so equal lines keep their input order.
                    If Num1 <= Num2 Then
                        FilePut(FileCopia, Num1, NumOfRecord)
                        ind_sx_temp = ind_sx_temp + 1
                        If ind_sx_temp > ind_dx Then
                            For i = ind_dx_temp To ind_Max_dx
                                NumOfRecord = NumOfRecord + 1
                                FileGet(MatrOrigFileNumb(1), Num2, i)
                                FilePut(FileCopia, Num2, NumOfRecord)
                            Next
                            Exit Do ' while
                        End If
                    Else
                        FilePut(FileCopia, Num2, NumOfRecord)
                        ind_dx_temp = ind_dx_temp + 1
                        If ind_dx_temp > ind_Max_dx Then
                            For i = ind_sx_temp To ind_dx
                                NumOfRecord = NumOfRecord + 1
                                FileGet(MatrOrigFileNumb(0), Num2, i)
                                FilePut(FileCopia, Num2, NumOfRecord)
                            Next
                            Exit Do ' while
                        End If
                    End If
                Loop
            Next
            FileClose(MatrOrigFileNumb(0))
            FileClose(MatrOrigFileNumb(1))
            FileClose(FileCopia)
            ' The file just written becomes the source of the next pass.
            If gbCopia = 1 Then
                gbCopia = 0
                gbMatrice = 1
            Else
                gbCopia = 1
                gbMatrice = 0
            End If
            Debug.Print(NumOfPass) ' Informazione per controllo totale procedura
            Debug.Print(TimeOfDay) ' Informazione per controllo totale procedura
            Beep()
            Beep()
            MatrOrigFileNumb(0) = FreeFile()
            FileOpen(MatrOrigFileNumb(0), MatrOrig(gbMatrice), OpenMode.Random, OpenAccess.Read, OpenShare.Shared, -1)

            MatrOrigFileNumb(1) = FreeFile()
            FileOpen(MatrOrigFileNumb(1), MatrOrig(gbMatrice), OpenMode.Random, OpenAccess.Read, OpenShare.Shared, -1)

            ' The old source is deleted before it is written again, so its last records cannot stay
            ' past the end of a shorter new last record.
            IO.File.Delete(MatrOrig(gbCopia))
            FileCopia = FreeFile()
            FileOpen(FileCopia, MatrOrig(gbCopia), OpenMode.Random, OpenAccess.Write, , -1)
        Loop
        ' Index of the work file that held the sorted records before it was renamed to Finale.rnd.
        Return gbMatrice ' indica la matrice che contiene il file ordinato
    End Function

    Public Function CreaFileRandom() As Long
        Dim MaxLoc As Long
        Dim LineX, ContaFileX As Integer

        ContaFileX = FreeFile()
        FileOpen(ContaFileX, PathNomeFileSeq, OpenMode.Input, OpenAccess.Read, OpenShare.Default, -1)

        LineX = FreeFile()
        ' A Random open does not truncate, so a longer file from an earlier run is deleted first.
        IO.File.Delete(PathNomeFileRnd)
        ' RecordLength -1 keeps the default record length, so each line must fit in one record.
        FileOpen(LineX, PathNomeFileRnd, OpenMode.Random, OpenAccess.Write, OpenShare.Default, -1)

        Dim stringa1 As String
        Do While Not EOF(ContaFileX)
            stringa1 = LineInput(ContaFileX)
            FilePut(LineX, stringa1, -1)
        Loop
        ' Loc gives the last record written, which is the number of lines; pass it to NumOfItems.
        MaxLoc = Loc(LineX)
        FileClose(ContaFileX)
        FileClose(LineX)

        Return MaxLoc
    End Function

    Public Function CreaFileSequenziale(NewPathFileRnd As String) As Long
        Dim LineX, LineInput1 As Integer
        Dim stringa1 As String
        Dim MaxLoc As Long

        LineInput1 = FreeFile()
        FileOpen(LineInput1, NewPathFileRnd, OpenMode.Random, OpenAccess.Read, OpenShare.Default, -1)

        LineX = FreeFile()
        FileOpen(LineX, PathNomeFileSeqFinale, OpenMode.Output, OpenAccess.Write, OpenShare.Default, -1)

        Do While Not EOF(LineInput1)
            FileGet(LineInput1, stringa1, -1) ' Il record successivo (record -1)
            PrintLine(LineX, stringa1)
        Loop
        MaxLoc = Loc(LineInput1)

        FileClose(LineX)
        FileClose(LineInput1)

        Return MaxLoc
    End Function

    Private Sub CreaFileSenzaDoppioniSuFileOrdinato(NewFileSeqOrd As String)
        Dim LineX, LineInput1 As Integer
        Dim stringa1 As String
        Dim stringaprecedente As String


        LineInput1 = FreeFile()
        FileOpen(LineInput1, NewFileSeqOrd, OpenMode.Input, OpenAccess.Read, OpenShare.Default, -1)

        LineX = FreeFile()
        FileOpen(LineX, PathNomeFileSeqFinaleNoDopp, OpenMode.Output, OpenAccess.Write, OpenShare.Default, -1)

        ' Only adjacent duplicates are dropped, so the input must already be sorted.
        Do While Not EOF(LineInput1) ' Usciamo quando raggiungiamo la fine
            stringa1 = LineInput(LineInput1)
            If stringa1 <> stringaprecedente Then
                PrintLine(LineX, stringa1)
            End If
            stringaprecedente = stringa1
        Loop
        FileClose(LineInput1)
        FileClose(LineX)
        Beep()
    End Sub

End Class
