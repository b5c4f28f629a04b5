''' <summary>
''' Converts unsigned 64-bit integers to and from base-4096 text. Each digit is written as two
''' characters taken from 0-9, A-Z, a-z, + and -. The constructor fills a table of all 4096 pairs,
''' where entry i stands for digit i-1. Encoding indexes that table, and decoding searches it
''' through Get4096Index. Code and Decode give the plain digits, while VisCode and VisDecode also
''' pass them through CompOf4096, which undoes itself.
''' </summary>
Public Class clsCodifica4096
  Private D64Ary(64) As String
  ''' <summary>
  ''' Slot 0 is never filled; digit d lives at index d+1.
  ''' </summary>
  Private D4096Ary(4096) As String

  ''' <summary>
  ''' Example: 1 encodes to "01", digit 1 is complemented to 4094 at index 4095, giving "-+";
  ''' VisDecode applies the same steps in reverse.
  ''' </summary>
  Public Function VisCode(ByVal NewValue As ULong) As String
    VisCode = CompOf4096(n10n4096(NewValue))
  End Function
  Public Function VisDecode(ByVal NewString As String) As ULong
    VisDecode = n4096n10(CompOf4096(NewString))
  End Function
  Public Function Code(ByVal NewValue As ULong) As String
    If NewValue < 0 Then
      Code = ""
    Else
      Code = n10n4096(NewValue)
    End If
  End Function
  Public Function Decode(ByVal NewString As String) As ULong
    Decode = n4096n10(NewString)
  End Function
  ''' <summary>
  ''' The array is a reference, so the caller's array is filled even though it is passed ByVal.
  ''' </summary>
  Private Sub Load64(ByVal AryDigits() As String)
    Dim ia As Integer
    For ia = 1 To 10
      AryDigits(ia) = Chr(ia + 47)
    Next
    For ia = 11 To 36
      AryDigits(ia) = Chr(ia + 54)
    Next
    For ia = 37 To 62
      AryDigits(ia) = Chr(ia + 60)
    Next
    AryDigits(63) = "+"
    AryDigits(64) = "-"   'IL 64 è il carattere di PAD
  End Sub
  Private Sub Load4096(ByVal D4096Ary() As String)
    Dim Prima As Integer, Seconda As Integer, Posizione As Integer
    Dim D64Ary(64) As String
    Load64(D64Ary)
    For Prima = 1 To 64
      For Seconda = 1 To 64
        ' Pairs follow symbol order: Prima 2 and Seconda 1 give position 65, the pair "10", which
        ' is digit 64.
        Posizione = 64 * (Prima - 1) + Seconda
        D4096Ary(Posizione) = D64Ary(Prima) & D64Ary(Seconda)
      Next
    Next
  End Sub
  Public Function Get4096Index(ByVal D4096Cif As String) As Integer
    Dim ib As Integer
    For ib = 1 To 4096
      If D4096Ary(ib) = D4096Cif Then
        Get4096Index = ib
        Exit Function
      End If
    Next
    ' Returns 0 when no pair matches. Is4096Cif relies on that 0. It stops only under a debugger.
    If Debugger.IsAttached Then Debugger.Break()
  End Function
  Public Function Is4096Cif(ByVal D4096Cif As String) As Boolean
    If Get4096Index(D4096Cif) = 0 Then Exit Function
    Is4096Cif = True
  End Function
  Public Function Is4096Num(ByVal D4096Num As String) As Boolean
    Dim ib As Long, Lunghezza As Long
    Is4096Num = True
    Lunghezza = Len(D4096Num)
    If D4096Num <> vbNullString And Lunghezza Mod 2 = 0 Then
      For ib = 1 To Lunghezza - 1 Step 2
        If Not (Is4096Cif(Mid(D4096Num, ib, 2))) Then
          Is4096Num = False
          Exit Function
        End If
      Next
    Else
      Is4096Num = False
      Exit Function
    End If
  End Function
    Public Function n10n4096(ByVal DecValue As ULong) As String
        Dim iBase As ULong
        Dim r4096 As String, RepNum As ULong
        Dim IntNum As ULong, RestoNum As ULong

        iBase = 4096
        RepNum = DecValue
        ' The body runs at least once, so 0 encodes to "00" rather than to an empty string; each
        ' remainder is prepended, so the most significant digit ends up first.
        Do
            ' CDec keeps the quotient exact, where a Double would lose precision above 2^53.
            IntNum = Int(CDec(RepNum) / iBase)
            RestoNum = IntNum * iBase
            r4096 = D4096Ary(RepNum - RestoNum + 1) & r4096
            RepNum = IntNum
        Loop Until RepNum = 0
        n10n4096 = r4096
    End Function
    Public Function n4096n10(ByVal D4096Value As String) As ULong
        Dim Lunghezza As ULong, Cifra As ULong, Esponente As ULong
        Dim Posizione As ULong
        Dim Peso As ULong
        Lunghezza = Len(D4096Value)
        For Posizione = 1 To Lunghezza Step 2
            ' Example: "0101" gives 1*4096 + 1 = 4097. A pair missing from the table gives index
            ' 0, and the resulting -1 cannot be stored in a ULong, so an overflow is thrown.
            Cifra = Get4096Index(Mid(D4096Value, Posizione, 2)) - 1
            ' Exponent of the pair starting at Posizione: in a four-character text, Posizione = 1
            ' gives 1 and Posizione = 3 gives 0.
            Esponente = Lunghezza / 2 - (Posizione + 1) / 2
            Peso = 4096 ^ Esponente
            n4096n10 = n4096n10 + Cifra * Peso
        Next
    End Function
  Public Function CompOf4096(ByVal D4096Num As String) As String
    Dim ic As Long
    For ic = 1 To Len(D4096Num) Step 2
      ' Entry 4096 - (index - 1) holds digit 4095 - d, so "00" becomes "--", and applying the
      ' function twice restores the text.
      CompOf4096 = CompOf4096 & D4096Ary(4096 - (Get4096Index(Mid(D4096Num, ic, 2)) - 1))
    Next
  End Function
    Public Function DecBin(ByVal DecValue As ULong) As String
        Dim nResto As Long, nQuoziente As ULong, nNumero As ULong
        Dim tstring As String
        nNumero = DecValue
        ' Zero skips the loop and yields an empty string; 6 yields "110".
        Do Until nNumero = 0
            nQuoziente = nNumero \ 2UL
            nResto = nNumero - nQuoziente * 2
            tstring = LTrim(Str(nResto)) & tstring
            nNumero = nQuoziente
        Loop
        DecBin = tstring
    End Function
    Public Function BinDec(ByVal BinStr As String) As ULong
    Dim Lunghezza As Integer, Posizione As Integer, Cifra As Integer
    Lunghezza = Len(BinStr)
        For Posizione = Lunghezza To 1 Step -1
            ' Subtracting 48 maps "0" and "1" to 0 and 1, with no check on other characters; the
            ' rightmost character weighs 1.
            Cifra = Asc(Mid(BinStr, Posizione, 1)) - 48
            BinDec = BinDec + Cifra * CULng(2 ^ (Lunghezza - Posizione))
        Next
    End Function
  Public Sub New()
    ' Every conversion reads D4096Ary, so it is filled here; Load4096 builds its own symbol list
    ' and does not need Load64 first.
    Load4096(D4096Ary)
    Load64(D64Ary)
  End Sub
End Class
