Imports System.IO

Public Class TestClassi
    <Fact>
    Sub CodificaEDecodificaSonoInverse()
        Dim c As New clsCodifica4096
        ' 4095 and 4096 sit on either side of 4096, where Code gives four characters ("0100")
        ' against two for Code(0), so both round trips are checked across that change in length,
        ' and a large value checks longer outputs.
        For Each valore As ULong In {0UL, 4095UL, 4096UL, 123456789012UL}
            Assert.Equal(valore, c.Decode(c.Code(valore)))
            Assert.Equal(valore, c.VisDecode(c.VisCode(valore)))
        Next
        Assert.Equal("00", c.Code(0))
        Assert.Equal("0100", c.Code(4096))
        Assert.Equal("--", c.VisCode(0))
        Assert.Equal("110", c.DecBin(6))
        Assert.Equal(6UL, c.BinDec("110"))
        ' DecBin(6) giving "110" shows no zero padding, and 64 ones is ULong.MaxValue, so this
        ' pair of checks covers the top of the unsigned range in both directions.
        Assert.Equal(New String("1"c, 64), c.DecBin(ULong.MaxValue))
        Assert.Equal(ULong.MaxValue, c.BinDec(New String("1"c, 64)))
    End Sub

    <Fact>
    Sub Is4096NumAccettaSoloCoppieDiCifre()
        Dim c As New clsCodifica4096
        Assert.True(c.Is4096Num("0aZ+-z"))
        ' Characters must come in pairs: "0aZ+-z" passes with six, while the rejected texts are
        ' empty, of odd length, with "!" in a pair, or with a non-ASCII letter.
        For Each testo In {"", "0a0", "0a!b", "0é"}
            Assert.False(c.Is4096Num(testo))
        Next
        Assert.False(c.Is4096Cif("a"))
    End Sub

    <Fact>
    Sub NewItemTieneLeParoleOrdinateEContate()
        ' The expected counts show that words are matched without regard to case (m with M, q with
        ' Q) and that repeats add up (f twice). LCase lets the test ignore which spelling the list
        ' keeps.
        Dim parole = {"m", "c", "x", "M", "X", "C", "f", "q", "f", "a", "z", "p", "e", "Q"}
        Dim atteso = "a1 c2 e1 f2 m2 p1 q2 x2 z1"
        ' NewItemOld and NewItem must both give the same sorted, counted list.
        For Each vecchio In {False, True}
            Dim lista As New clsInCoOrd
            For Each parola In parole
                If vecchio Then lista.NewItemOld(parola) Else lista.NewItem(parola)
            Next
            ' Items are read with indices from 1 to Count.
            Dim elenco = Enumerable.Range(1, CInt(lista.Count)).Select(Function(i) LCase(lista.GetItem(i).Stringa) & lista.GetItem(i).Occorrenze)
            Assert.Equal(atteso, String.Join(" ", elenco))
        Next
    End Sub

    <Fact>
    Sub OrdListOrdinaLeRigheDelFileSuDisco()
        CartellaNuova()
        File.WriteAllLines("C:\Users\Utente\Documents\x.txt", {"pera", "mela", "uva", "mela", "fico"})
        Dim o As New clsOrdList
        Dim passi = 0
        AddHandler o.Salto, Sub(i) passi += 1
        ' The value CreaFileRandom returns goes to NumOfItems before Sort, and every run below
        ' keeps this order.
        o.NumOfItems(o.CreaFileRandom())
        o.Sort()
        Assert.Equal(5L, o.CreaFileSequenziale("C:\Users\Utente\Documents\Finale.rnd"))
        ' Duplicates are kept, and the lines are read from Finale.txt although Finale.rnd was
        ' passed.
        Assert.Equal({"fico", "mela", "mela", "pera", "uva"}, File.ReadAllLines("C:\Users\Utente\Documents\Finale.txt"))
        Assert.Equal(o.NumeroDiSalti(), passi)
        ' A later, shorter run, with the old work file and Finale.rnd still in place, then an empty one.
        o.CreaFileRandom()
        ' With one line and then none, the count returned must be exactly 1 and then 0, so nothing
        ' left over from the longer run may come back.
        For Each righe In {({"kiwi"}), New String() {}}
            File.WriteAllLines("C:\Users\Utente\Documents\x.txt", righe)
            o.NumOfItems(o.CreaFileRandom())
            o.Sort()
            Assert.Equal(CLng(righe.Length), o.CreaFileSequenziale("C:\Users\Utente\Documents\Finale.rnd"))
        Next
    End Sub

    <Fact>
    Sub OrdListCoOrdinaINumeriInMemoria()
        Dim o As New clsOrdListCo
        Dim passi = 0
        AddHandler o.Salto, Sub(i) passi += 1
        Dim valori = {5L, 3L, 9L, 1L, 3L}
        o.NumOfItems(valori.Length)
        For i = 1 To valori.Length
            o.Co(i) = valori(i - 1)
        Next
        o.Sort()
        Assert.Equal({1L, 3L, 3L, 5L, 9L}, Enumerable.Range(1, 5).Select(Function(i) o.Co(i)))
        Assert.True(o.IsOrdinate())
        ' 5 + 3 + 9 + 1 + 3 = 21.
        Assert.Equal(21L, o.SommaCo())
        Assert.Equal(o.NumeroDiSalti(), passi)
        ' Sorting an empty list must not throw.
        o.NumOfItems(0)
        o.Sort()
        o.NumOfItems(50)
        ' After this call, all 50 positions must hold values from 2 to 4 inclusive.
        o.RandomItems(2, 4)
        Assert.All(Enumerable.Range(1, 50), Sub(i) Assert.InRange(o.Co(i), 2L, 4L))
    End Sub
End Class
