' Stand-in for SWBrowser.exe, the main browser, which is not part of this source. Desktop's "Open
' in New Window" starts it with the page's URL; it shows that URL and does nothing more.
Module SWBrowser
    Sub Main(ByVal Args As String())
        Console.WriteLine("SWBrowser opens " & String.Join(" ", Args))
    End Sub
End Module
