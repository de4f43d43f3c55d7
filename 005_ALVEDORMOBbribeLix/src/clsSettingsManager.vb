' Saves application settings to an XML file, loads them back, and converts project lists, arrays
' and single objects to and from XML text, all with System.Xml.Serialization.XmlSerializer.
' SaveSettings and LoadSettings share one file, Einstellungen.xml in the application base
' directory, so a load only succeeds after a save has written it. Each Serialize method has a
' matching DeSerialize method that expects the XML root that its partner writes for that type.
' Errors never reach the caller: the settings methods return False or Nothing, and the string
' helpers show a message box and return an empty string or Nothing. getDeviceId is independent and
' builds a random identifier.
Imports System.IO
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob
Public Class clsSettingsManager



    ''' <summary>
    ''' Speichern der Einstellungen
    ''' </summary>
    Public Function SaveSettings(ByVal mySettingsObject As bnMOBBasis.clsSettings) As Boolean

        Dim bSuccess As Boolean = True

        ' The file lies next to the executable. FileMode.Create on the following lines creates the
        ' file or truncates an existing one, so each save replaces the whole previous content.
        Dim settingsFile As String = System.AppDomain.CurrentDomain.BaseDirectory & "Einstellungen.xml"

        Try
            ' The serializer is built from the object's runtime type, but LoadSettings reads with
            ' the declared clsSettings type, so a file written from a derived type would not read
            ' back. A Nothing argument throws here and goes to the Catch.
            Dim serializer As New Xml.Serialization.XmlSerializer(mySettingsObject.GetType)
            Using settingsStream As Stream = File.Open(settingsFile, FileMode.Create, FileAccess.Write)

                serializer.Serialize(settingsStream, mySettingsObject)

            End Using
        Catch
            ' Any failure, such as a locked file, missing write permission or a member that cannot
            ' be serialized, is reported only through the False return value.
            bSuccess = False
        End Try
        Return bSuccess
    End Function

    ''' <summary>
    ''' Laden der Einstellungen
    ''' </summary>
    Public Function LoadSettings() As bnMOBBasis.clsSettings

        Dim bSuccess As Boolean = True

        Dim settingsFile As String = System.AppDomain.CurrentDomain.BaseDirectory & "Einstellungen.xml"

        Try
            Dim deserializer As New Xml.Serialization.XmlSerializer(GetType(bnMOBBasis.clsSettings))
            ' FileMode.Open throws if the file does not exist yet, for example before the first
            ' save, and that case returns Nothing.
            Using settingsStream As Stream = File.Open(settingsFile, FileMode.Open, FileAccess.Read)

                LoadSettings = CType(deserializer.Deserialize(settingsStream), bnMOBBasis.clsSettings)

            End Using
        Catch
            ' Callers must check for Nothing, which covers a missing, unreadable or malformed
            ' settings file alike.
            LoadSettings = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Builds a 16-character id: the fixed three-letter prefix followed by 13 random uppercase
    ''' letters.
    ''' </summary>
    Public Function getDeviceId() As String
        Dim DeviceId As String = "DMM"
        Dim builder As New System.Text.StringBuilder
        Dim rnd As New Random()
        Dim nextChar As Char

        ' 0 To 12 is inclusive, so the loop runs 13 times.
        For i As Integer = 0 To 12
            ' NextDouble lies in [0, 1), so 26 * value + 65 lies in [65, 91) and its floor in
            ' 65..90, the codes of 'A' to 'Z'. For example, 0.5 gives 78, which is 'N'.
            nextChar = Convert.ToChar(Convert.ToInt32(Math.Floor(26 * rnd.NextDouble() + 65)))
            builder.Append(nextChar)
        Next

        Return DeviceId + builder.ToString()
    End Function


#Region "Serialize/DeSerialize Bst-Listen"

#Region "Aufmaß"
    ''' <summary>
    ''' Returns the XML text of the list, or an empty string after showing an error box. A Nothing
    ''' list fails at GetType and takes that path.
    ''' </summary>
    Friend Function SerializeAufmassErlaeuterungen(ByVal myList As List(Of cls_ProjektAufmassErläuterung)) As String
        SerializeAufmassErlaeuterungen = ""

        Try
            Dim writer As IO.StringWriter = New IO.StringWriter()
            ' Using the runtime type means the root element follows XmlSerializer's naming for
            ' List(Of T), which the matching reader below expects.
            Dim x As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(myList.GetType)
            x.Serialize(writer, myList)

            SerializeAufmassErlaeuterungen = writer.ToString
        Catch ex As Exception
            MessageBox.Show("Fehler beim Serialisieren: " & ex.Message)
        End Try

    End Function

    Friend Function DeSerializeAufmassErlaeuterungen(ByVal sSerialString As String) As List(Of cls_ProjektAufmassErläuterung)
        DeSerializeAufmassErlaeuterungen = Nothing

        Try

            ' The reader uses the fixed generic type, so the string must have the root that the
            ' matching Serialize method writes for this list type.
            Dim x As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(GetType(List(Of cls_ProjektAufmassErläuterung)))
            Dim reader As IO.StringReader = New IO.StringReader(sSerialString)

            DeSerializeAufmassErlaeuterungen = CType(x.Deserialize(reader), List(Of cls_ProjektAufmassErläuterung))

        Catch ex As Exception
            ' On failure the user sees the message and the caller receives Nothing.
            ' MessageBox.Show blocks the calling thread until it is dismissed.
            MessageBox.Show("Fehler beim De-Serialisieren: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Same contract as the list writers, but for an array, whose XML root follows the array naming
    ''' rather than the List naming.
    ''' </summary>
    Friend Function SerializeAufmassErlaeuterungenZeilenTexte(ByVal myList As MobProjektAufmassErlaeuterungZeilenText()) As String
        SerializeAufmassErlaeuterungenZeilenTexte = ""

        Try
            Dim writer As IO.StringWriter = New IO.StringWriter()
            Dim x As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(myList.GetType)
            x.Serialize(writer, myList)

            SerializeAufmassErlaeuterungenZeilenTexte = writer.ToString
        Catch ex As Exception
            MessageBox.Show("Fehler beim Serialisieren: " & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Reads the array form written by SerializeAufmassErlaeuterungenZeilenTexte. Here Nothing is
    ''' assigned only in the Catch, which equals the function's default return value.
    ''' </summary>
    Friend Function DeSerializeAufmassErlaeuterungenZeilenTexte(ByVal sSerialString As String) As MobProjektAufmassErlaeuterungZeilenText()

        Try

            Dim x As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(GetType(MobProjektAufmassErlaeuterungZeilenText()))
            Dim reader As IO.StringReader = New IO.StringReader(sSerialString)


            DeSerializeAufmassErlaeuterungenZeilenTexte = CType(x.Deserialize(reader), MobProjektAufmassErlaeuterungZeilenText())

        Catch ex As Exception
            MessageBox.Show("Fehler beim De-Serialisieren: " & ex.Message)
            DeSerializeAufmassErlaeuterungenZeilenTexte = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Same pattern as SerializeAufmassErlaeuterungen, applied to the list of
    ''' cls_ProjektAufmassSammlung.
    ''' </summary>
    Friend Function SerializeAufmassSpeicherVorlagen(ByVal myList As List(Of cls_ProjektAufmassSammlung)) As String
        SerializeAufmassSpeicherVorlagen = ""

        Try
            Dim writer As IO.StringWriter = New IO.StringWriter()
            Dim x As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(myList.GetType)
            x.Serialize(writer, myList)

            SerializeAufmassSpeicherVorlagen = writer.ToString
        Catch ex As Exception
            MessageBox.Show("Fehler beim Serialisieren: " & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Counterpart of SerializeAufmassSpeicherVorlagen; returns Nothing after an error box for
    ''' empty or mismatched input.
    ''' </summary>
    Friend Function DeSerializeAufmassSpeicherVorlagen(ByVal sSerialString As String) As List(Of cls_ProjektAufmassSammlung)
        DeSerializeAufmassSpeicherVorlagen = Nothing

        Try

            Dim x As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(GetType(List(Of cls_ProjektAufmassSammlung)))
            Dim reader As IO.StringReader = New IO.StringReader(sSerialString)

            DeSerializeAufmassSpeicherVorlagen = CType(x.Deserialize(reader), List(Of cls_ProjektAufmassSammlung))

        Catch ex As Exception
            MessageBox.Show("Fehler beim De-Serialisieren: " & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Same list-to-XML pattern for cls_ProjektAufmassZusatzinfo; an empty string signals failure.
    ''' </summary>
    Friend Function SerializeAufmassZusatzinfos(ByVal myList As List(Of cls_ProjektAufmassZusatzinfo)) As String
        SerializeAufmassZusatzinfos = ""

        Try
            Dim writer As IO.StringWriter = New IO.StringWriter()
            Dim x As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(myList.GetType)

            x.Serialize(writer, myList)

            SerializeAufmassZusatzinfos = writer.ToString
        Catch ex As Exception
            MessageBox.Show("Fehler beim Serialisieren: " & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Counterpart of SerializeAufmassZusatzinfos with the same Nothing-on-error contract.
    ''' </summary>
    Friend Function DeSerializeAufmassZusatzinfos(ByVal sSerialString As String) As List(Of cls_ProjektAufmassZusatzinfo)
        DeSerializeAufmassZusatzinfos = Nothing

        Try

            Dim x As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(GetType(List(Of cls_ProjektAufmassZusatzinfo)))
            Dim reader As IO.StringReader = New IO.StringReader(sSerialString)

            DeSerializeAufmassZusatzinfos = CType(x.Deserialize(reader), List(Of cls_ProjektAufmassZusatzinfo))

        Catch ex As Exception
            MessageBox.Show("Fehler beim De-Serialisieren: " & ex.Message)
        End Try
    End Function

#End Region

#Region "Personaleinsatz"

    ''' <summary>
    ''' Same list-to-XML pattern for cls_PersonalJahreswert.
    ''' </summary>
    Friend Function SerializePersonalJahreswerte(ByVal myList As List(Of cls_PersonalJahreswert)) As String
        SerializePersonalJahreswerte = ""

        Try
            Dim writer As IO.StringWriter = New IO.StringWriter()
            Dim x As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(myList.GetType)
            x.Serialize(writer, myList)


            SerializePersonalJahreswerte = writer.ToString
        Catch ex As Exception
            MessageBox.Show("Fehler beim Serialisieren: " & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Counterpart of SerializePersonalJahreswerte; an empty or non-XML string ends in the error
    ''' box and Nothing.
    ''' </summary>
    Friend Function DeSerializePersonalJahreswerte(ByVal sSerialString As String) As List(Of cls_PersonalJahreswert)
        DeSerializePersonalJahreswerte = Nothing

        Try

            Dim x As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(GetType(List(Of cls_PersonalJahreswert)))
            Dim reader As IO.StringReader = New IO.StringReader(sSerialString)

            DeSerializePersonalJahreswerte = CType(x.Deserialize(reader), List(Of cls_PersonalJahreswert))

        Catch ex As Exception
            MessageBox.Show("Fehler beim De-Serialisieren: " & ex.Message)
        End Try
    End Function

#End Region

#End Region



    ''' <summary>
    ''' Serializes a single object rather than a list, so the XML root is named after the object's
    ''' type instead of the list form.
    ''' </summary>
    Friend Function SerializeProjektBstLagerUnverbautesMaterial(ByVal myObj As cls_ProjektBstLagerUnverbautesMaterial) As String

        SerializeProjektBstLagerUnverbautesMaterial = ""
        Try
            Dim writer As IO.StringWriter = New IO.StringWriter()
            Dim x As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(myObj.GetType)
            x.Serialize(writer, myObj)
            SerializeProjektBstLagerUnverbautesMaterial = writer.ToString
        Catch ex As Exception
            MessageBox.Show("Fehler beim Serialisieren: " & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Reads the single-object form written by SerializeProjektBstLagerUnverbautesMaterial and
    ''' returns Nothing after an error box if the text does not match that type.
    ''' </summary>
    Friend Function DeSerializeProjektBstLagerUnverbautesMaterial(ByVal sSerialString As String) As cls_ProjektBstLagerUnverbautesMaterial

        DeSerializeProjektBstLagerUnverbautesMaterial = Nothing

        Try
            Dim x As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(GetType(cls_ProjektBstLagerUnverbautesMaterial))
            Dim reader As IO.StringReader = New IO.StringReader(sSerialString)
            DeSerializeProjektBstLagerUnverbautesMaterial = CType(x.Deserialize(reader), cls_ProjektBstLagerUnverbautesMaterial)
        Catch ex As Exception
            MessageBox.Show("Fehler beim De-Serialisieren: " & ex.Message)
        End Try

    End Function
End Class
