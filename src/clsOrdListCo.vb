Imports Microsoft.VisualBasic

Public Class clsOrdListCo
    Public Class clsLong
        Public Lng As Long
    End Class
    Public Event Salto(ByVal i As Integer)
    Private gbCo As Collection
    Private gbNumElem As Long
    Private gbMatrice As Integer
    Private gbCopia As Integer
    Public Sub New()
        'qui matrice e copia sono due variabili globali
        gbCo = New Collection
        gbCo.Add(New Collection)
        gbCo.Add(New Collection)
        gbMatrice = 1
        gbCopia = 2
    End Sub
    Public Sub NumOfItems(ByVal Number As Long)
        gbNumElem = Number
        ' Clearing the list stops a new count from adding to the old items.
        gbCo(gbMatrice).clear 'serve per reimpostare ad ogni nuovo file di numeri
        For i As Long = 1 To gbNumElem
            gbCo(gbMatrice).add(New clsLong)
        Next
    End Sub
    Default Public Property Co(ByVal Index As Long) As Long
        Get
            Return gbCo(gbMatrice)(Index).lng
        End Get
        Set(ByVal Value As Long)
            gbCo(gbMatrice)(Index).lng = Value
        End Set
    End Property
    Public Sub RandomItems(ByVal Min As Long, ByVal Max As Long)
        'in base a un vettore con numeri valori random, inserisce a caso gli elementi compresi fra Min e Max
        Randomize()
        For i As Long = 1 To gbNumElem
            ' Rnd stays below 1, so with Min=1 and Max=6 the values run from 1 to 6.
            gbCo(gbMatrice)(i).Lng = Fix(Rnd() * (Max - Min + 1) + Min)
        Next
    End Sub
    ''' <summary>
    ''' effettua un controllo della struttura e se risulta essere gia bell'ordinata si blocca e ritorna dalla funzione
    ''' </summary>
    Public Function IsOrdinate() As Boolean
        IsOrdinate = True
        For i As Long = 1 To gbNumElem - 1
            If gbCo(gbMatrice)(i).Lng > gbCo(gbMatrice)(i + 1).Lng Then
                IsOrdinate = False
                Exit For
            End If
        Next i
    End Function
    Public Function NumeroDiSalti() As Integer
        ' This is one more than the smallest exponent with 2^e >= gbNumElem. With 5 items it gives
        ' 3 + 1 = 4.
        Return PotenzaDiDueNonInferiore(gbNumElem) + 1
    End Function
    ''' <summary>
    ''' ritorna il piu piccolo esponente di due che dia un valore maggiore o uguale a "value"
    ''' </summary>
    Private Function PotenzaDiDueNonInferiore(ByVal Value As Long) As Integer
        Dim p As Long
        While p < Value
            PotenzaDiDueNonInferiore += 1
            p = 2 ^ PotenzaDiDueNonInferiore
        End While
    End Function
    Public Sub Sort()
        OrdList(gbNumElem)
    End Sub
    Public Function SommaCo() As Long
        For i As Long = 1 To gbNumElem
            SommaCo += gbCo(gbMatrice)(i).lng
        Next
    End Function
    Private Function OrdList(ByVal NumElem As Long) As Integer
        Dim Salt As Long
        While True
            Salt += 1
            Dim SizeS As Long = 2 ^ Salt
            RaiseEvent Salto(Salt)
            ' An empty list still takes one block, whose missing second run ends the sort.
            For Inizio As Long = 1 To Math.Max(gbNumElem, 1) Step SizeS
                Dim Inizio2 As Long = Inizio
                ' SizeS is a power of two of at least 2, so halving it is exact. For example, with
                ' Salt=1 and Inizio=3, InizioS=4, FineP=3 and FineS=4.
                Dim InizioS As Long = Inizio + SizeS / 2
                Dim FineP As Long = InizioS - 1
                Dim FineS As Long = Inizio + SizeS - 1
                ' The last run may be shorter than SizeS.
                If FineS > gbNumElem Then FineS = gbNumElem
                If InizioS > gbNumElem Then
                    'non ha senso fare il merge di due sottoliste  se la seconda manca
                    If Inizio2 = 1 Then Return gbMatrice
                    For k As Long = Inizio2 To gbNumElem
                        ' A trailing run with no partner is already sorted, so it moves as it is.
                        ' No later block can start past gbNumElem.
                        gbCo(gbCopia).add(gbCo(gbMatrice)(k))
                    Next
                    GoTo jumpOrdList
                Else
Again:
                    ' Using <= takes from the first run on ties, so equal values keep their order.
                    If gbCo(gbMatrice)(Inizio2).Lng <= gbCo(gbMatrice)(InizioS).Lng Then
                        gbCo(gbCopia).add(gbCo(gbMatrice)(Inizio2))
                        Inizio2 += 1
                        'la prima sottolista e manata via quindi la copio tutta e finisco
                        If Inizio2 > FineP Then
                            For j As Long = InizioS To FineS
                                gbCo(gbCopia).add(gbCo(gbMatrice)(j))
                            Next
                            Continue For
                        End If
                    Else
                        gbCo(gbCopia).add(gbCo(gbMatrice)(InizioS))
                        InizioS += 1
                        'la seconda sottolista e manata via quindi la copio tutta e finisco
                        If InizioS > FineS Then
                            For j As Long = Inizio2 To FineP
                                gbCo(gbCopia).add(gbCo(gbMatrice)(j))
                            Next
                            Continue For
                        End If
                    End If
                    GoTo Again
                End If
            Next Inizio
jumpOrdList:
            ' The two lists swap roles after every pass. The merged list becomes the one read
            ' next.
            If gbCopia = 2 Then
                gbCopia = 1
                gbMatrice = 2
            Else
                gbCopia = 2
                gbMatrice = 1
            End If
            ' The list just read from is emptied before refilling. Its clsLong objects now sit, in
            ' merged order, in the list at index gbMatrice.
            gbCo(gbCopia).clear 'al contrario di  Dim gbCo(1) As New Collection ho bisono di svuotare ogni volta la collection perchè in caso no mi rimangono i valori di quella utilizzata precedentemente
        End While
    End Function
End Class
