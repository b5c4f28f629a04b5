' Keeps distinct words in alphabetical order, each with an occurrence count, in a 1-based
' Collection read through Count and GetItem. NewItem and NewItemOld either insert a new word at
' its sorted place or add one to the count of an equal word. They find that place by binary search
' and may raise Cont with the number of steps taken. Option Compare Text makes every string
' comparison case-insensitive, so "Word" and "word" share one entry under the first spelling
' added.
Option Compare Text

Public Class clsInCoOrd
  Public Class clsParola
    Public Stringa As String
    Public Occorrenze As Long
  End Class
  Public Event Cont(ByVal NumOfIter As Integer)
  Private gbCo As New Collection
  Public Function Count() As Long
    Count = gbCo.Count
  End Function
  Public Function GetItem(ByVal Index As Long) As clsParola
    GetItem = gbCo.Item(Index)
  End Function
  ''' <summary>
  ''' Example: with "b" and "d" stored, "c" gives il = 1; "c" &gt; "b" moves im to 2, then "c" &lt;
  ''' "d" makes in1 = im and inserts "c" before item 2. Cont is raised only on insertions.
  ''' </summary>
  Public Sub NewItemOld(ByVal Stringa As String)
    Dim il As Long
    Dim ik As Integer
    Dim im As Long
    Dim in1 As Long
    Dim io As clsParola
    im = 1
    in1 = gbCo.Count
    If in1 = 0 Then
      io = New clsParola
      io.Stringa = Stringa
      io.Occorrenze = 1
      gbCo.Add(io, Nothing, Nothing, Nothing)
    Else
      While True
        ' Int floors the halved gap, so il is the lower midpoint and never passes in1.
        il = im + Int((in1 - im) / 2)
        If Stringa < gbCo.Item(il).Stringa Then
          in1 = il
          If in1 = im Then
            io = New clsParola
            io.Stringa = Stringa
            io.Occorrenze = 1
            gbCo.Add(io, Nothing, il, Nothing)
            RaiseEvent Cont(ik)
            Exit Sub
          End If
        ElseIf Stringa > gbCo.Item(il).Stringa Then
          If im < il Then
            im = il
          Else
            If in1 = im + 1 Then
              im = in1
            Else
              If in1 = im Then
                io = New clsParola
                io.Stringa = Stringa
                io.Occorrenze = 1
                gbCo.Add(io, Nothing, Nothing, il)
                RaiseEvent Cont(ik)
                Exit Sub
              End If
            End If
          End If
        ElseIf Stringa = gbCo.Item(il).Stringa Then
          gbCo.Item(il).Occorrenze = gbCo.Item(il).Occorrenze + 1
          Exit Sub
        End If
        ik += 1
      End While
    End If
  End Sub
  Public Sub NewItem(ByVal Stringa As String)
    Dim il As Long
    Dim ik As Integer
    If gbCo.Count = 0 Then
      Dim io As New clsParola
      io.Stringa = Stringa
      io.Occorrenze = 1
      gbCo.Add(io, Nothing, Nothing, Nothing)
    Else
      ' The ends are checked first, so the search below runs only when Stringa lies strictly
      ' between the first and last words, which needs at least two items.
      If Stringa < gbCo.Item(1).Stringa Then
        Dim io As New clsParola
        io.Stringa = Stringa
        io.Occorrenze = 1
        gbCo.Add(io, Nothing, 1, Nothing)
      ElseIf Stringa > gbCo.Item(gbCo.Count).Stringa Then
        Dim io As New clsParola
        io.Stringa = Stringa
        io.Occorrenze = 1
        gbCo.Add(io, Nothing, Nothing, gbCo.Count)
      ElseIf Stringa = gbCo.Item(1).Stringa Then
        gbCo.Item(1).Occorrenze = gbCo.Item(1).Occorrenze + 1
      ElseIf Stringa = gbCo.Item(gbCo.Count).Stringa Then
        gbCo.Item(gbCo.Count).Occorrenze = gbCo.Item(gbCo.Count).Occorrenze + 1
      ElseIf Stringa > gbCo.Item(1).Stringa And _
             Stringa < gbCo.Item(gbCo.Count).Stringa Then ' 1<stringa<count
        Dim im As Long, in1 As Long
        im = 1
        in1 = gbCo.Count
        While True
          ' The search keeps Item(im) < Stringa < Item(in1) and inserts after im once the two are
          ' adjacent. Example with b, d, f and "c": il = 2, and "c" < "d" sets in1 = 2 = im + 1,
          ' so "c" goes after item 1 and Cont receives 1.
          il = im + Int((in1 - im) / 2)
          If Stringa < gbCo.Item(il).Stringa Then ' im<=stringa<il
            in1 = il
            ik += 1
            If in1 = im + 1 Then
              Dim io As New clsParola
              io.Stringa = Stringa
              io.Occorrenze = 1
              gbCo.Add(io, Nothing, Nothing, im)
              RaiseEvent Cont(ik)
              Exit Sub
            ElseIf in1 = im Then
              Debugger.Break()
            End If
          ElseIf Stringa > gbCo.Item(il).Stringa Then ' il<=stringa<in
            im = il
            ik += 1
            If in1 = im + 1 Then
              Dim io As New clsParola
              io.Stringa = Stringa
              io.Occorrenze = 1
              gbCo.Add(io, Nothing, Nothing, im)
              RaiseEvent Cont(ik)
              Exit Sub
            ElseIf in1 = im Then
              Debugger.Break()
            End If
          ElseIf Stringa = gbCo.Item(il).Stringa Then ' stringa=il
            ik += 1
            gbCo.Item(il).Occorrenze = gbCo.Item(il).Occorrenze + 1
            RaiseEvent Cont(ik)
            Exit Sub
          End If
        End While
      End If
    End If
  End Sub
End Class
