Namespace _00_Klassen_Allgemein

    ''' <summary>
    ''' Eine Datei (oder der Ordner App_Index) eines Katalogsatzes, wie der KatalogswizardManager sie
    ''' für Export und Import auflistet; die Raster des Katalogswizards zeigen die Eigenschaften als Spalten.
    ''' </summary>
    Public Class Austauschdatei
        Public Property Name As String = ""
        Public Property Pfad As String = ""
        Public Property Typ As String = ""
        ''' <summary>Größe in MB (Länge / 1024 / 1024), -1 für einen Ordner.</summary>
        Public Property Grösse As Double
    End Class
End Namespace
