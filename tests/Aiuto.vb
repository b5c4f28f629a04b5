Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Aiuto
    ' A fresh working folder: on Linux the program's fixed file names are plain names in it.
    Function CartellaNuova() As String
        Dim cartella = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(cartella)
        Environment.CurrentDirectory = cartella
        Return cartella
    End Function

    ' Raises a button's Click as a press would, without showing its form.
    Sub Clicca(pulsante As Button)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(pulsante, {EventArgs.Empty})
    End Sub

    ' Once the next modal window is open, hands it to risposta, as a user at the screen would.
    Sub Rispondi(risposta As Action(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal AndAlso f.Visible Then
                                       t.Stop()
                                       t.Dispose()
                                       risposta(f)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub
End Module
