' Stand-in for the setup of the map programs (map-setup.exe), served by the local update stand-in: it installs nothing.
Module Setup
    Sub Main()
        Console.WriteLine("map-setup.exe: Platzhalter anstelle des Setups der Kartenprogramme - es wird nichts installiert.")
    End Sub
End Module
